' Output text-box device that accepts a String through input port inp. GetSimCore lazily makes one
' core, writes it into any SimCore property on the base types and pulls inp from it into the
' control. The core's Bind clears links without creating any.
Option Explicit On
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Controls
Imports EULYNX_Profile.Controls.OutputTextBox

Namespace Simulator_TDS.SubS_TDSPackage
<ToolboxItem(True)>
Public Class Gen_D50N
	Inherits OutputTextBox
	Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore IsNot Nothing Then Return SimCore
	
		SimCore = New Gen_D50N_OutputTextBox_In_SubS_TDS("SubS_TDS.Gen_D50N", Me)

		Dim T As Type = Me.GetType().BaseType
		Do While T IsNot Nothing
			Dim Prop As Reflection.PropertyInfo = T.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
			If Prop IsNot Nothing Then
				Prop.SetValue(Me, SimCore, Nothing)
			End If
			T = T.BaseType
		Loop
		' The name inp must match the port registered in the core's constructor.
		inp = SimCore.GetInPorts("inp")
		Return SimCore
	End Function

	<Category("SySim")>
	<Description("Control Tooltip")>
	Public Property SySimTooltip As String = "Gen_D50N:" + "OutputTextBox"

	Private LastScanTime As TimeSpan
	
End Class

Public Class Gen_D50N_OutputTextBox_In_SubS_TDS
	Inherits OSimDeviceCore

	Public Sub New(N As String, D As OutputTextBox)
		MyBase.New(D, N)
		SetStudioId("c581d423-ca3c-4ae9-9798-e2f991af4242")
		' Passing D where a Gen_D50N is expected requires the control to be a Gen_D50N at run
		' time; otherwise the conversion throws InvalidCastException.
		Call CObj(New InputPort_inp("inp", Me, D)).SetStudioId("d213d87e-747f-42ee-9912-7bbffc22339b")
    End Sub

	Public Overrides Sub Bind(ErrList As OErrorList)
		UnBind
	End Sub

    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of String)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_D50N)
            MyBase.New(N, Core, PortOwner)
        End Sub
	End Class
End Class
End Namespace
