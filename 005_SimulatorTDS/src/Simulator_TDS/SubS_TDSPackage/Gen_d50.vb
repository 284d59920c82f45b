' Output text-box device that receives a String on input port inp. The control creates its core on
' the first GetSimCore call, caches it, shares it with base-class SimCore properties and keeps the
' core's inp port. Bind on the core only removes existing connections and adds none.
Option Explicit On
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Controls
Imports EULYNX_Profile.Controls.OutputTextBox

Namespace Simulator_TDS.SubS_TDSPackage
<ToolboxItem(True)>
Public Class Gen_d50
	Inherits OutputTextBox
	Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' Later calls return the cached core without repeating the reflection pass.
        If SimCore IsNot Nothing Then Return SimCore
	
		SimCore = New Gen_d50_OutputTextBox_In_SubS_TDS("SubS_TDS.Gen_d50", Me)

		' Each ancestor type, from the immediate base upward, gets this core through an instance
		' SimCore property of any visibility or letter case.
		Dim T As Type = Me.GetType().BaseType
		Do While T IsNot Nothing
			Dim Prop As Reflection.PropertyInfo = T.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
			If Prop IsNot Nothing Then
				Prop.SetValue(Me, SimCore, Nothing)
			End If
			T = T.BaseType
		Loop
		inp = SimCore.GetInPorts("inp")
		Return SimCore
	End Function

	<Category("SySim")>
	<Description("Control Tooltip")>
	Public Property SySimTooltip As String = "Gen_d50:" + "OutputTextBox"

	Private LastScanTime As TimeSpan
	
End Class

Public Class Gen_d50_OutputTextBox_In_SubS_TDS
	Inherits OSimDeviceCore

	Public Sub New(N As String, D As OutputTextBox)
		MyBase.New(D, N)
		SetStudioId("375b46da-1572-4256-93d5-dc0bfd0189a2")
		Call CObj(New InputPort_inp("inp", Me, D)).SetStudioId("c892df51-ab36-45d6-b642-9b6e945f247f")
    End Sub

	Public Overrides Sub Bind(ErrList As OErrorList)
		UnBind
	End Sub

    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of String)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_d50)
            MyBase.New(N, Core, PortOwner)
        End Sub
	End Class
End Class
End Namespace
