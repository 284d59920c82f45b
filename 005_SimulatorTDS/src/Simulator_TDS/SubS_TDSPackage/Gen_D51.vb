' Output text-box device that takes a String through input port inp. GetSimCore builds the core
' lazily, passes it to any ancestor SimCore property and stores the inp port in the control's inp
' member. The core makes no outgoing connections; its Bind only clears existing ones.
Option Explicit On
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Controls
Imports EULYNX_Profile.Controls.OutputTextBox

Namespace Simulator_TDS.SubS_TDSPackage
<ToolboxItem(True)>
Public Class Gen_d51
	Inherits OutputTextBox
	Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore IsNot Nothing Then Return SimCore
	
		SimCore = New Gen_d51_OutputTextBox_In_SubS_TDS("SubS_TDS.Gen_d51", Me)

		Dim T As Type = Me.GetType().BaseType
		Do While T IsNot Nothing
			Dim Prop As Reflection.PropertyInfo = T.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
			If Prop IsNot Nothing Then
				Prop.SetValue(Me, SimCore, Nothing)
			End If
			T = T.BaseType
		Loop
		' This works only because the core's constructor has already created a port named inp.
		inp = SimCore.GetInPorts("inp")
		Return SimCore
	End Function

	<Category("SySim")>
	<Description("Control Tooltip")>
	Public Property SySimTooltip As String = "Gen_d51:" + "OutputTextBox"

	Private LastScanTime As TimeSpan
	
End Class

Public Class Gen_d51_OutputTextBox_In_SubS_TDS
	Inherits OSimDeviceCore

	Public Sub New(N As String, D As OutputTextBox)
		MyBase.New(D, N)
		SetStudioId("0e1c4573-d4ce-4abb-914e-c8cb2640b803")
		' D is converted to Gen_d51 for the port owner, so it must be that type at run time.
		Call CObj(New InputPort_inp("inp", Me, D)).SetStudioId("60651400-8368-4e97-aa04-98326238cc51")
    End Sub

	Public Overrides Sub Bind(ErrList As OErrorList)
		' No BindPort calls follow, so this core never initiates a link.
		UnBind
	End Sub

    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of String)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_d51)
            MyBase.New(N, Core, PortOwner)
        End Sub
	End Class
End Class
End Namespace
