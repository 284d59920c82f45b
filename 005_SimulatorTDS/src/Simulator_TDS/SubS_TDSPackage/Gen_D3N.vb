' Text-box device whose String output port outp is bound to the D3in_Con_PDI_Version port of every
' core named SubS_TDS.F1gen. GetSimCore creates the core on first use and shares it with the base
' control. The core's constructor registers outp, and Bind links it to the target cores by port
' name.
Option Explicit On
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Controls
Imports EULYNX_Profile.Controls.InputTextBox

Namespace Simulator_TDS.SubS_TDSPackage
<ToolboxItem(True)>
Public Class Gen_D3N
	Inherits InputTextBox
	Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore IsNot Nothing Then Return SimCore
	
		SimCore = New Gen_D3N_InputTextBox_In_SubS_TDS("SubS_TDS.Gen_D3N", Me)

		' Starting at the base type, each ancestor that exposes an instance SimCore property,
		' public or not and in any letter case, receives this core.
		Dim T As Type = Me.GetType().BaseType
		Do While T IsNot Nothing
			Dim Prop As Reflection.PropertyInfo = T.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
			If Prop IsNot Nothing Then
				Prop.SetValue(Me, SimCore, Nothing)
			End If
			T = T.BaseType
		Loop
		outp = SimCore.GetOutPorts("outp")
		Return SimCore
	End Function

	<Category("SySim")>
	<Description("Control Tooltip")>
	Public Property SySimTooltip As String = "Gen_D3N:" + "InputTextBox"

	Private LastScanTime As TimeSpan
	
End Class

Public Class Gen_D3N_InputTextBox_In_SubS_TDS
	Inherits OSimDeviceCore

	Public Sub New(N As String, D As InputTextBox)
		MyBase.New(D, N)
		SetStudioId("a2bcbf72-854d-4074-8bcd-58931412130d")
		' CObj makes the SetStudioId call resolve at run time on the new port object.
		Call CObj(New OutputPort_outp("outp", Me, D)).SetStudioId("60d68e72-658c-47d7-8a2f-9cb4801590e3")
    End Sub

	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim  DestCore As OSimDeviceCore = Nothing
        ' Existing links are removed before new ones are made.
        UnBind
        For Each DestCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1gen")
            BindPort(DestCore,"outp","D3in_Con_PDI_Version",ErrList)
        Next
	End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of String)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_D3N)
            MyBase.New(N, Core, PortOwner)
        End Sub
	End Class
End Class
End Namespace
