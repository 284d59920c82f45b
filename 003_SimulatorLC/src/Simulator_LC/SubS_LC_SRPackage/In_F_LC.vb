' Wraps two input combo boxes as simulation devices, pairing each with a device core that owns one
' String-valued output port named outp. A combo box's GetSimCore creates its core once, shares it
' with any SimCore property in its ancestor classes and fetches outp. The core's Bind links outp
' to one input port on every core named SubS_LC_SR.Block8.
Option Explicit On

Imports SySimFWK

Namespace Simulator_LC.SubS_LC_SRPackage
''' <summary>
''' Core for D198: its string output feeds the D67in_Con_LCPF_Failure_Status_After_Present_Failure
''' input of each SubS_LC_SR.Block8 core, and if no such core exists the port stays unbound.
''' </summary>
Public Class In_F_LC_D198_InputComboBox_In_SubS_LC_SR : Inherits OSimDeviceCore
#Region "IO Port definition"
	''' <summary>
	''' Port values are strings, unlike the PulsedOut ports of the button cores.
	''' </summary>
	Class OutputPort_outp : Inherits OOutputPort(Of String)
		''' <summary>
		''' The InputComboBox given to the core constructor is narrowed to In_F_LC_D198 at run time,
		''' so only that control type can own the port.
		''' </summary>
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_F_LC_D198)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
#End Region

	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim Target As OSimDeviceCore = Nothing

		MyBase.UnBind() 'make sure there are no outstanding bound device
		For Each Target In GetSimMaster().GetAllSimCoreNamed("SubS_LC_SR.Block8")
			BindPort(Target, "outp", "D67in_Con_LCPF_Failure_Status_After_Present_Failure", ErrList)
		Next
	End Sub

	Public Sub New(N As String, D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
		MyBase.New(D, N)
		Me.SetStudioId("71b376c5-d4ee-45c1-8510-0be84b9dc3da")
#Region "Port creation"
		Dim P As Object = New OutputPort_outp("outp", Me, D) 'Create the output port
		P.SetStudioId("5a20a24f-b9ef-44c0-8267-8b1e0cdc56f4")
#End Region

	End Sub
End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class In_F_LC_D198 : Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox : Implements OISimDevice
	Protected WithEvents SimCore As OSimDeviceCore

	Private LastScanTime As TimeSpan

#Region "Runtime Element Creation"
	Private _SySimTooltip As String = "In_F_LC_D198:InputComboBox"
	<System.ComponentModel.Category("SySim")>
	<System.ComponentModel.Description("Control Tooltip")>
	Public Property SySimTooltip As String
		Get
			Return _SySimTooltip
		End Get
		Set(value As String)
			_SySimTooltip = value
		End Set
	End Property

	''' <summary>
	''' Creates the core once and reuses it; the reflection walk starts at the base type, so
	''' ancestor SimCore properties, matched in any case and with any access, receive the same core.
	''' </summary>
	Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
		Dim t As Reflection.PropertyInfo

		If SimCore Is Nothing Then
			SimCore = New In_F_LC_D198_InputComboBox_In_SubS_LC_SR("SubS_LC_SR.In_F_LC_D198", Me)

			Dim T_as As Type = Me.GetType.BaseType
			Do While T_as IsNot Nothing
				t = T_as.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
				If t IsNot Nothing Then
					t.SetValue(Me, SimCore, Nothing)
				End If
				T_as = T_as.BaseType
			Loop

			' The port must be looked up after the core is built, since the core's constructor
			' creates it under the name outp.
			outp = SimCore.GetOutPorts("outp")
		End If
		Return SimCore
	End Function

#End Region

End Class

''' <summary>
''' Core for D199, wired like D198 but to D69in_Con_LC_Failure_Status_After_Present_Failure on each
''' SubS_LC_SR.Block8 core.
''' </summary>
Public Class In_F_LC_D199_InputComboBox_In_SubS_LC_SR : Inherits OSimDeviceCore
#Region "IO Port definition"
	Class OutputPort_outp : Inherits OOutputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_F_LC_D199)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
#End Region

	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim Target As OSimDeviceCore = Nothing

		MyBase.UnBind() 'make sure there are no outstanding bound device
		For Each Target In GetSimMaster().GetAllSimCoreNamed("SubS_LC_SR.Block8")
			BindPort(Target, "outp", "D69in_Con_LC_Failure_Status_After_Present_Failure", ErrList)
		Next
	End Sub

	Public Sub New(N As String, D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
		MyBase.New(D, N)
		Me.SetStudioId("ed5e8129-9395-4990-8469-10bed35ba1d6")
#Region "Port creation"
		' P is typed Object, so SetStudioId here is a late-bound call resolved at run time.
		Dim P As Object = New OutputPort_outp("outp", Me, D) 'Create the output port
		P.SetStudioId("74b7e64b-da2f-42a4-b527-21bf86db5520")
#End Region

	End Sub
End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class In_F_LC_D199 : Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox : Implements OISimDevice
	Protected WithEvents SimCore As OSimDeviceCore

	Private LastScanTime As TimeSpan

#Region "Runtime Element Creation"
	Private _SySimTooltip As String = "In_F_LC_D199:InputComboBox"
	<System.ComponentModel.Category("SySim")>
	<System.ComponentModel.Description("Control Tooltip")>
	Public Property SySimTooltip As String
		Get
			Return _SySimTooltip
		End Get
		Set(value As String)
			_SySimTooltip = value
		End Set
	End Property

	Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
		Dim t As Reflection.PropertyInfo

		If SimCore Is Nothing Then
			' Later calls return the stored core without rebuilding it or its port.
			SimCore = New In_F_LC_D199_InputComboBox_In_SubS_LC_SR("SubS_LC_SR.In_F_LC_D199", Me)

			Dim T_as As Type = Me.GetType.BaseType
			Do While T_as IsNot Nothing
				t = T_as.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
				If t IsNot Nothing Then
					t.SetValue(Me, SimCore, Nothing)
				End If
				T_as = T_as.BaseType
			Loop

			outp = SimCore.GetOutPorts("outp")
		End If
		Return SimCore
	End Function

#End Region

End Class

End Namespace
