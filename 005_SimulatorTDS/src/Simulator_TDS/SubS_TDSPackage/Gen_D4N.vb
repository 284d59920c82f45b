' Text-box device whose String port outp feeds D4in_Con_Checksum_Data on every core named
' SubS_TDS.F1gen. GetSimCore constructs the core once, assigns it to any SimCore property found up
' the base-type chain, and fetches outp from it. The core's Bind drops old links and makes the new
' ones.
Option Explicit On
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Controls
Imports EULYNX_Profile.Controls.InputTextBox

Namespace Simulator_TDS.SubS_TDSPackage
<ToolboxItem(True)>
Public Class Gen_D4N
	Inherits InputTextBox
	Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore IsNot Nothing Then Return SimCore
	
		SimCore = New Gen_D4N_InputTextBox_In_SubS_TDS("SubS_TDS.Gen_D4N", Me)

		Dim T As Type = Me.GetType().BaseType
		Do While T IsNot Nothing
			Dim Prop As Reflection.PropertyInfo = T.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
			If Prop IsNot Nothing Then
				Prop.SetValue(Me, SimCore, Nothing)
			End If
			T = T.BaseType
		Loop
		' outp must be read after the core exists, because the port is created inside the core's
		' constructor and found again here by name.
		outp = SimCore.GetOutPorts("outp")
		Return SimCore
	End Function

	<Category("SySim")>
	<Description("Control Tooltip")>
	Public Property SySimTooltip As String = "Gen_D4N:" + "InputTextBox"

	Private LastScanTime As TimeSpan
	
End Class

Public Class Gen_D4N_InputTextBox_In_SubS_TDS
	Inherits OSimDeviceCore

	Public Sub New(N As String, D As InputTextBox)
		MyBase.New(D, N)
		SetStudioId("bcb5b4f3-2da4-4a0e-9655-66d96a93c8e4")
		' The port object is only reached through the core afterwards, so its name outp must match
		' the one GetSimCore asks for.
		Call CObj(New OutputPort_outp("outp", Me, D)).SetStudioId("fe4c1c11-3acb-4bc5-8c6a-cdcaccefba1f")
    End Sub

	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim  DestCore As OSimDeviceCore = Nothing
        UnBind
        For Each DestCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1gen")
            BindPort(DestCore,"outp","D4in_Con_Checksum_Data",ErrList)
        Next
	End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of String)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_D4N)
            MyBase.New(N, Core, PortOwner)
        End Sub
	End Class
End Class
End Namespace
