' Text-box device that publishes a String through port outp to D4in_Con_Checksum_Data on each core
' named SubS_TDS.S1Gen. The control owns one lazily built core and exposes it to base-class
' SimCore properties. It also keeps a reference to the core's outp port, while the core's Bind
' performs the actual wiring.
Option Explicit On
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Controls
Imports EULYNX_Profile.Controls.InputTextBox

Namespace Simulator_TDS.SubS_TDSPackage
<ToolboxItem(True)>
Public Class Gen_D4
	Inherits InputTextBox
	Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' A second call returns early, so the reflection walk and the outp assignment happen only
        ' on the first call.
        If SimCore IsNot Nothing Then Return SimCore
	
		SimCore = New Gen_D4_InputTextBox_In_SubS_TDS("SubS_TDS.Gen_D4", Me)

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
	Public Property SySimTooltip As String = "Gen_D4:" + "InputTextBox"

	Private LastScanTime As TimeSpan
	
End Class

Public Class Gen_D4_InputTextBox_In_SubS_TDS
	Inherits OSimDeviceCore

	Public Sub New(N As String, D As InputTextBox)
		MyBase.New(D, N)
		SetStudioId("4c3611ab-34d6-426d-91cd-2185cd3d9668")
		' The control handed in is converted to Gen_D4 for the port owner, so any other
		' InputTextBox fails here at run time.
		Call CObj(New OutputPort_outp("outp", Me, D)).SetStudioId("0311b6ee-89fe-46e2-9bc9-7b159855a321")
    End Sub

	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim  DestCore As OSimDeviceCore = Nothing
        UnBind
        For Each DestCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.S1Gen")
            ' Errors from each binding attempt are collected in ErrList.
            BindPort(DestCore,"outp","D4in_Con_Checksum_Data",ErrList)
        Next
	End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of String)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_D4)
            MyBase.New(N, Core, PortOwner)
        End Sub
	End Class
End Class
End Namespace
