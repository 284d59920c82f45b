' Text-box device that drives a String output port named outp into the D3in_Con_PDI_Version port
' of every core named SubS_TDS.S1Gen. GetSimCore creates the core once, and the core's constructor
' makes the port. GetSimCore then copies the port into the control's outp member, and the core's
' Bind wires it.
Option Explicit On
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Controls
Imports EULYNX_Profile.Controls.InputTextBox

Namespace Simulator_TDS.SubS_TDSPackage
<ToolboxItem(True)>
Public Class Gen_D3
	Inherits InputTextBox
	Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' After the first call the cached core is returned, so the core, its port and the reflection
    ''' pass are created once per control.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore IsNot Nothing Then Return SimCore
	
		SimCore = New Gen_D3_InputTextBox_In_SubS_TDS("SubS_TDS.Gen_D3", Me)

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
	Public Property SySimTooltip As String = "Gen_D3:" + "InputTextBox"

	Private LastScanTime As TimeSpan
	
End Class

Public Class Gen_D3_InputTextBox_In_SubS_TDS
	Inherits OSimDeviceCore

	Public Sub New(N As String, D As InputTextBox)
		MyBase.New(D, N)
		SetStudioId("38122441-57a3-48e9-b429-782093fdc931")
		' D is passed where a Gen_D3 is expected, so it must be one at run time or the conversion
		' throws InvalidCastException.
		Call CObj(New OutputPort_outp("outp", Me, D)).SetStudioId("636bce2a-c639-4a24-8be7-71094c55374a")
    End Sub

	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim  DestCore As OSimDeviceCore = Nothing
        ' Clearing first keeps a repeated Bind from stacking old links.
        UnBind
        For Each DestCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.S1Gen")
            BindPort(DestCore,"outp","D3in_Con_PDI_Version",ErrList)
        Next
	End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of String)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_D3)
            MyBase.New(N, Core, PortOwner)
        End Sub
	End Class
End Class
End Namespace
