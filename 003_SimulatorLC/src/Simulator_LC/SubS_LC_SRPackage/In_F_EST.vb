' Wraps six pulse-button controls as simulation devices, pairing each button class with a
' device-core class that owns one PulsedOut output port named outp. On its first call, a button's
' GetSimCore builds its core, hands that core to any SimCore property in its ancestor classes, and
' fetches the outp port. The core's Bind later connects outp to one named input port on every core
' registered as SubS_LC_SR.F_EST. The six pairs differ only in names, studio identifiers and that
' target port.
Option Explicit On

Imports SySimFWK

Namespace Simulator_LC.SubS_LC_SRPackage
''' <summary>
''' Simulation-side half of the T1 button: In_F_EST_T1.GetSimCore builds it with that control as
''' owner, and it holds the single outp port and wires it up in Bind.
''' </summary>
Public Class In_F_EST_T1_PulseButton_In_SubS_LC_SR : Inherits OSimDeviceCore
#Region "IO Port definition"
	''' <summary>
	''' Output port carrying PulsedOut values; its constructor accepts only an In_F_EST_T1 as owner.
	''' </summary>
	Class OutputPort_outp : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
		''' <summary>
		''' The core passes its PulseButton argument here, so it is narrowed to In_F_EST_T1 at run
		''' time; the core must therefore be built with an In_F_EST_T1 control, as GetSimCore does.
		''' </summary>
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_F_EST_T1)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
#End Region

	''' <summary>
	''' Connects outp to the T1in_Power_On_Detected input of every core the sim master reports under
	''' the name SubS_LC_SR.F_EST. For example, with two such cores the one output feeds both; with
	''' none, the loop body never runs and the port stays unbound.
	''' </summary>
	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim Target As OSimDeviceCore = Nothing

		MyBase.UnBind() 'make sure there are no outstanding bound device
		For Each Target In GetSimMaster().GetAllSimCoreNamed("SubS_LC_SR.F_EST")
			' The arguments are the remote core, the local port name and the remote port name; the
			' local name must equal the one given to OutputPort_outp in the constructor.
			BindPort(Target, "outp", "T1in_Power_On_Detected", ErrList)
		Next
	End Sub

	''' <summary>
	''' N is the core's name and D is the control that owns it; the base constructor takes them in
	''' the opposite order.
	''' </summary>
	Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
		MyBase.New(D, N)
		Me.SetStudioId("9ab6d8cc-6a73-4bba-bb5c-29c3cd7c6256")
#Region "Port creation"
		' P is typed Object, so SetStudioId is resolved by late binding at run time rather than
		' checked at compile time.
		Dim P As Object = New OutputPort_outp("outp", Me, D) 'Create the output port
		P.SetStudioId("bcde0f4c-96d7-4eb3-8e4c-2a88ca895d78")
#End Region

	End Sub
End Class

''' <summary>
''' Makes the control available in the designer toolbox.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class In_F_EST_T1 : Inherits EULYNX_Profile.Controls.PulseButton.PulseButton : Implements OISimDevice
	''' <summary>
	''' Holds the paired device core; it stays Nothing until the first call to GetSimCore, which
	''' assigns it.
	''' </summary>
	Protected WithEvents SimCore As OSimDeviceCore

	Private LastScanTime As TimeSpan

#Region "Runtime Element Creation"
	''' <summary>
	''' The default tooltip text is the class name and its base control type, joined by a colon.
	''' </summary>
	Private _SySimTooltip As String = "In_F_EST_T1:PulseButton"
	''' <summary>
	''' These attributes list the property under a SySim category, with a description, in the
	''' designer's property grid.
	''' </summary>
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
	''' Creates the core on the first call and returns the same instance on every later call, so
	''' repeated calls never make a second core or reset the port.
	''' </summary>
	Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
		Dim t As Reflection.PropertyInfo

		If SimCore Is Nothing Then
			SimCore = New In_F_EST_T1_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_F_EST_T1", Me)

			' The walk starts at the base type, not this class, so it targets SimCore properties
			' declared in ancestor controls; base-class code then uses the same core as this
			' control.
			Dim T_as As Type = Me.GetType.BaseType
			Do While T_as IsNot Nothing
				' Instance, Public and NonPublic together find the property whatever its access,
				' and IgnoreCase also accepts a name such as simCore.
				t = T_as.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
				If t IsNot Nothing Then
					' The third argument, Nothing, means a non-indexed property; each ancestor
					' that exposes such a property gets the same core, and a type that has none is
					' skipped.
					t.SetValue(Me, SimCore, Nothing)
				End If
				T_as = T_as.BaseType
			Loop

			' Fetched by name only after the core exists, since the core's constructor creates the
			' port; the name must match the one used there.
			outp = SimCore.GetOutPorts("outp")
		End If
		Return SimCore
	End Function

#End Region

End Class

''' <summary>
''' Core for the T2 button, built the same way as the T1 core; only the names, studio identifiers
''' and target port differ.
''' </summary>
Public Class In_F_EST_T2_PulseButton_In_SubS_LC_SR : Inherits OSimDeviceCore
#Region "IO Port definition"
	Class OutputPort_outp : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
		''' <summary>
		''' As with T1, the owner passed in must be an In_F_EST_T2 at run time.
		''' </summary>
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_F_EST_T2)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
#End Region

	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim Target As OSimDeviceCore = Nothing

		MyBase.UnBind() 'make sure there are no outstanding bound device
		For Each Target In GetSimMaster().GetAllSimCoreNamed("SubS_LC_SR.F_EST")
			' Every SubS_LC_SR.F_EST core receives this pulse on its T2in_Power_Off_Detected
			' input.
			BindPort(Target, "outp", "T2in_Power_Off_Detected", ErrList)
		Next
	End Sub

	Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
		MyBase.New(D, N)
		Me.SetStudioId("991d3e25-e103-4f77-8cea-5b368e50e591")
#Region "Port creation"
		Dim P As Object = New OutputPort_outp("outp", Me, D) 'Create the output port
		P.SetStudioId("62ad14b5-ab5a-4eb8-a449-3c4a3daa45a0")
#End Region

	End Sub
End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class In_F_EST_T2 : Inherits EULYNX_Profile.Controls.PulseButton.PulseButton : Implements OISimDevice
	Protected WithEvents SimCore As OSimDeviceCore

	Private LastScanTime As TimeSpan

#Region "Runtime Element Creation"
	Private _SySimTooltip As String = "In_F_EST_T2:PulseButton"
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

		' Creates the T2 core once, under the name SubS_LC_SR.In_F_EST_T2, and shares it with
		' ancestor SimCore properties, as In_F_EST_T1 does.
		If SimCore Is Nothing Then
			SimCore = New In_F_EST_T2_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_F_EST_T2", Me)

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

''' <summary>
''' Core for the T3 button; its pulse goes to T3in_Reset on each SubS_LC_SR.F_EST core.
''' </summary>
Public Class In_F_EST_T3_PulseButton_In_SubS_LC_SR : Inherits OSimDeviceCore
#Region "IO Port definition"
	Class OutputPort_outp : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_F_EST_T3)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
#End Region

	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim Target As OSimDeviceCore = Nothing

		MyBase.UnBind() 'make sure there are no outstanding bound device
		For Each Target In GetSimMaster().GetAllSimCoreNamed("SubS_LC_SR.F_EST")
			BindPort(Target, "outp", "T3in_Reset", ErrList)
		Next
	End Sub

	Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
		MyBase.New(D, N)
		Me.SetStudioId("d10fd6ed-1867-4a3a-98e1-f18379fdb097")
#Region "Port creation"
		' The port keeps the name outp so that Bind and GetSimCore in this pair can find it.
		Dim P As Object = New OutputPort_outp("outp", Me, D) 'Create the output port
		P.SetStudioId("a1cc005b-07ec-4d7b-b767-f8b628aaa37a")
#End Region

	End Sub
End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class In_F_EST_T3 : Inherits EULYNX_Profile.Controls.PulseButton.PulseButton : Implements OISimDevice
	Protected WithEvents SimCore As OSimDeviceCore

	Private LastScanTime As TimeSpan

#Region "Runtime Element Creation"
	Private _SySimTooltip As String = "In_F_EST_T3:PulseButton"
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

		' Runs on the first call only; later calls skip this block and return the stored core.
		If SimCore Is Nothing Then
			SimCore = New In_F_EST_T3_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_F_EST_T3", Me)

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

''' <summary>
''' Core for the T4 button, feeding T4in_Booted on each SubS_LC_SR.F_EST core.
''' </summary>
Public Class In_F_EST_T4_PulseButton_In_SubS_LC_SR : Inherits OSimDeviceCore
#Region "IO Port definition"
	Class OutputPort_outp : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_F_EST_T4)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
#End Region

	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim Target As OSimDeviceCore = Nothing

		MyBase.UnBind() 'make sure there are no outstanding bound device
		' If the master finds no core with that name, Bind ends without adding anything to ErrList
		' itself.
		For Each Target In GetSimMaster().GetAllSimCoreNamed("SubS_LC_SR.F_EST")
			BindPort(Target, "outp", "T4in_Booted", ErrList)
		Next
	End Sub

	Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
		MyBase.New(D, N)
		Me.SetStudioId("a1076c86-5de2-4a4c-b67e-17c2369f5955")
#Region "Port creation"
		Dim P As Object = New OutputPort_outp("outp", Me, D) 'Create the output port
		P.SetStudioId("f0b64f6f-8a30-4d2e-bb5c-e0f8e24f267f")
#End Region

	End Sub
End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class In_F_EST_T4 : Inherits EULYNX_Profile.Controls.PulseButton.PulseButton : Implements OISimDevice
	Protected WithEvents SimCore As OSimDeviceCore

	Private LastScanTime As TimeSpan

#Region "Runtime Element Creation"
	Private _SySimTooltip As String = "In_F_EST_T4:PulseButton"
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
			SimCore = New In_F_EST_T4_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_F_EST_T4", Me)

			Dim T_as As Type = Me.GetType.BaseType
			Do While T_as IsNot Nothing
				t = T_as.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
				If t IsNot Nothing Then
					t.SetValue(Me, SimCore, Nothing)
				End If
				T_as = T_as.BaseType
			Loop

			' Assigns outp after the reflection walk, once both the core and its port exist.
			outp = SimCore.GetOutPorts("outp")
		End If
		Return SimCore
	End Function

#End Region

End Class

''' <summary>
''' Core for the T5 button, feeding T5in_SIL_Not_Fulfilled on each SubS_LC_SR.F_EST core.
''' </summary>
Public Class In_F_EST_T5_PulseButton_In_SubS_LC_SR : Inherits OSimDeviceCore
#Region "IO Port definition"
	Class OutputPort_outp : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_F_EST_T5)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
#End Region

	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim Target As OSimDeviceCore = Nothing

		MyBase.UnBind() 'make sure there are no outstanding bound device
		For Each Target In GetSimMaster().GetAllSimCoreNamed("SubS_LC_SR.F_EST")
			BindPort(Target, "outp", "T5in_SIL_Not_Fulfilled", ErrList)
		Next
	End Sub

	Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
		MyBase.New(D, N)
		Me.SetStudioId("a35e1e7c-8d85-47c1-b7d5-982ca1832ae2")
#Region "Port creation"
		Dim P As Object = New OutputPort_outp("outp", Me, D) 'Create the output port
		P.SetStudioId("c51f639e-9720-46e3-abb5-5bc83fb2e354")
#End Region

	End Sub
End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class In_F_EST_T5 : Inherits EULYNX_Profile.Controls.PulseButton.PulseButton : Implements OISimDevice
	Protected WithEvents SimCore As OSimDeviceCore

	Private LastScanTime As TimeSpan

#Region "Runtime Element Creation"
	Private _SySimTooltip As String = "In_F_EST_T5:PulseButton"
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
			SimCore = New In_F_EST_T5_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_F_EST_T5", Me)

			' Same ancestor walk as in the T1 control; it ends when BaseType returns Nothing past
			' Object.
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

''' <summary>
''' Core for the T7 button, feeding T7in_Invalid_Or_Missing_Basic_Data on each SubS_LC_SR.F_EST
''' core.
''' </summary>
Public Class In_F_EST_T7_PulseButton_In_SubS_LC_SR : Inherits OSimDeviceCore
#Region "IO Port definition"
	Class OutputPort_outp : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_F_EST_T7)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
#End Region

	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim Target As OSimDeviceCore = Nothing

		MyBase.UnBind() 'make sure there are no outstanding bound device
		For Each Target In GetSimMaster().GetAllSimCoreNamed("SubS_LC_SR.F_EST")
			BindPort(Target, "outp", "T7in_Invalid_Or_Missing_Basic_Data", ErrList)
		Next
	End Sub

	Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
		MyBase.New(D, N)
		Me.SetStudioId("7993147e-dd03-4be1-9aaf-52fb4e2f002e")
#Region "Port creation"
		Dim P As Object = New OutputPort_outp("outp", Me, D) 'Create the output port
		P.SetStudioId("a5fc2cf6-31bc-41de-9fe0-770b965f514c")
#End Region

	End Sub
End Class

<System.ComponentModel.ToolboxItem(True)>
Public Class In_F_EST_T7 : Inherits EULYNX_Profile.Controls.PulseButton.PulseButton : Implements OISimDevice
	Protected WithEvents SimCore As OSimDeviceCore

	Private LastScanTime As TimeSpan

#Region "Runtime Element Creation"
	Private _SySimTooltip As String = "In_F_EST_T7:PulseButton"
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
			SimCore = New In_F_EST_T7_PulseButton_In_SubS_LC_SR("SubS_LC_SR.In_F_EST_T7", Me)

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
