' Slider device that sends a Boolean output port named outp to the D39in_Con_Last_PDI_Version port
' of every core named SubS_TDS.S1Gen. The control builds its core lazily in GetSimCore and hands
' that same core to any ancestor SimCore property. It then reads the outp port back from the core,
' and Bind on the core makes the connection.
Option Explicit On
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Controls
Imports EULYNX_Profile.Controls.BoolSlider

Namespace Simulator_TDS.SubS_TDSPackage
<ToolboxItem(True)>
Public Class Gen_D39
	Inherits BoolSlider
	Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore IsNot Nothing Then Return SimCore
	
		SimCore = New Gen_D39_BoolSlider_In_SubS_TDS("SubS_TDS.Gen_D39", Me)

		Dim T As Type = Me.GetType().BaseType
		Do While T IsNot Nothing
			Dim Prop As Reflection.PropertyInfo = T.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
			If Prop IsNot Nothing Then
				Prop.SetValue(Me, SimCore, Nothing)
			End If
			T = T.BaseType
		Loop
		' This lookup depends on the core's constructor having created a port under the exact name
		' outp.
		outp = SimCore.GetOutPorts("outp")
		Return SimCore
	End Function

	<Category("SySim")>
	<Description("Control Tooltip")>
	Public Property SySimTooltip As String = "Gen_D39:" + "BoolSlider"

	Private LastScanTime As TimeSpan
	
End Class

Public Class Gen_D39_BoolSlider_In_SubS_TDS
	Inherits OSimDeviceCore

	Public Sub New(N As String, D As BoolSlider)
		MyBase.New(D, N)
		SetStudioId("5f9408c6-3311-4a73-8b80-36389c31b29e")
		' D must be a Gen_D39 at run time, since it is converted to that type for the port owner.
		Call CObj(New OutputPort_outp("outp", Me, D)).SetStudioId("be14673b-84bc-4fc9-885c-26afb1466e5c")
    End Sub

	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim  DestCore As OSimDeviceCore = Nothing
        UnBind
        ' Zero matching cores leave outp unbound; several matching cores get one binding each.
        For Each DestCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.S1Gen")
            BindPort(DestCore,"outp","D39in_Con_Last_PDI_Version",ErrList)
        Next
	End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_D39)
            MyBase.New(N, Core, PortOwner)
        End Sub
	End Class
End Class
End Namespace
