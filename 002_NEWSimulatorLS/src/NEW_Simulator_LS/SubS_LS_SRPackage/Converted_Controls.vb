' Defines the on-screen displays of the SubS_LS_SR package. Each one is an OutputTextBox or a
' BoolIndicator, paired with an OSimDeviceCore subclass that gives it one input port named inp. On
' its first call, a control's GetSimCore builds its core, copies that core into any SimCore
' property on its base classes, and stores the inp port in the inherited inp member. Later calls
' return the cached core. Text boxes get String ports and the indicator gets a Boolean port.
Imports AtegoSySimControls
Imports SySimFWK
Imports SMSupport
Imports EULYNX_Profile.Controls.OutputTextBox
Imports EULYNX_Profile.Controls.BoolIndicator
Imports NEW_Simulator_LS.DeviceWriteRead
Imports NEW_Simulator_LS.Logger
Imports System.ComponentModel
Imports NEW_Simulator_LS.PortConfig
Imports System.Reflection

Namespace NEW_Simulator_LS.SubS_LS_SRPackage
	''' <summary>
	''' Makes the control available in the designer toolbox. Through OISimDevice it hands the
	''' simulator its core.
	''' </summary>
	<ToolboxItem(True)>
	Public Class d52out_EST_EfeS_init_SubState
		Inherits OutputTextBox
		Implements OISimDevice
		''' <summary>
		''' Stays Nothing until GetSimCore first runs. Because it is Protected and WithEvents,
		''' derived classes can reach it and handle its events.
		''' </summary>
		Protected WithEvents SimCore As OSimDeviceCore
		''' <summary>
		''' The default tooltip is the class name and its base control, joined by a colon. The
		''' attributes below list the property under SySim in the property grid.
		''' </summary>
		Private _SySimTooltip As String = "d52out_EST_EfeS_init_SubState:OutputTextBox"
		<Description("Control Tooltip"), Category("SySim")>
		Public Property [SySimTooltip] As String
			Get
				Return _SySimTooltip
			End Get
			Set(ByVal value As String)
				_SySimTooltip = value
			End Set
		End Property

		Private LastScanTime As TimeSpan
		''' <summary>
		''' Builds the core once. Every later call returns that same instance, so port lookups and
		''' base-class references all share one core.
		''' </summary>
		Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
			If (SimCore Is Nothing) Then
				' The first argument is the package-qualified device name. The second hands this
				' control to the core as its owning device.
				SimCore = New d52out_EST_EfeS_init_SubState_OutputTextBox_In_SubS_LS_SR("SubS_LS_SR.d52out_EST_EfeS_init_SubState", Me)
				Dim T As Type = Me.GetType()
				Dim B As Type = T.BaseType
				' Walks from the direct base type up to Object, whose BaseType is Nothing, and
				' sets each SimCore property it finds. This way base-class code that reads its own
				' SimCore sees this core instead of Nothing.
				While ( Not (B Is Nothing))
					' Public with NonPublic and IgnoreCase match a property of any visibility or
					' casing. Instance is required, since without Instance or Static no member is
					' returned.
					Dim P As PropertyInfo = B.GetProperty("SimCore", BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
					If (P IsNot Nothing) Then
						P.SetValue(Me, SimCore, Nothing)
					End If
					B = B.BaseType
				End While
				' The string here must equal the port name given to InputPort_inp in the core's
				' constructor.
				inp = SimCore.GetInPorts("inp")
			End If
			Return SimCore
		End Function


	End Class

	Public Class D60out_PDI_Impermissible_Reason_OutputTextBox_In_SubS_LS_SR
		Inherits OSimDeviceCore
		''' <summary>
		''' Adds nothing to ErrList and only calls the base UnBind. The display core therefore links
		''' to no other device and receives values only through its port.
		''' </summary>
		Public Overrides Sub Bind(ErrList As OErrorList)
			Dim BindedDev As OSimDeviceCore = Nothing
			MyBase.UnBind()
		End Sub
		''' <summary>
		''' Takes the name first and the control second. It passes them to the base constructor in
		''' the opposite order.
		''' </summary>
		Public Sub New(ByVal N As String, ByVal D As OutputTextBox)
			MyBase.New(D, N)
			MyBase.SetStudioId("703439b5-40bf-40d8-9bc7-5a6b0b7e66dc")
			' The cast throws InvalidCastException unless D really is a
			' D60out_PDI_Impermissible_Reason. So this core serves only its paired control, even
			' though the parameter accepts any OutputTextBox.
			Dim x As Object = New InputPort_inp("inp", Me, CType(D, D60out_PDI_Impermissible_Reason))
			' x is typed Object, so this SetStudioId call is resolved at run time.
			x.SetStudioId("1eb71f4f-2e2f-4b1f-a42e-ae2b0de6184c")
		End Sub
		''' <summary>
		''' Fixes the port's value type to String and narrows the owner to the paired control class.
		''' </summary>
		Public Class InputPort_inp
			Inherits OInputPort(Of String)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As D60out_PDI_Impermissible_Reason)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class

	End Class
	<ToolboxItem(True)>
	Public Class D60out_PDI_Impermissible_Reason
		Inherits OutputTextBox
		Implements OISimDevice
		Protected WithEvents SimCore As OSimDeviceCore
		Private _SySimTooltip As String = "D60out_PDI_Impermissible_Reason:OutputTextBox"
		<Description("Control Tooltip"), Category("SySim")>
		Public Property [SySimTooltip] As String
			Get
				Return _SySimTooltip
			End Get
			Set(ByVal value As String)
				_SySimTooltip = value
			End Set
		End Property

		Private LastScanTime As TimeSpan
		Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
			If (SimCore Is Nothing) Then
				' Follows the same SubS_LS_SR.ControlName pattern as every other core name in this
				' namespace.
				SimCore = New D60out_PDI_Impermissible_Reason_OutputTextBox_In_SubS_LS_SR("SubS_LS_SR.D60out_PDI_Impermissible_Reason", Me)
				Dim T As Type = Me.GetType()
				Dim B As Type = T.BaseType
				While ( Not (B Is Nothing))
					Dim P As PropertyInfo = B.GetProperty("SimCore", BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
					If (P IsNot Nothing) Then
						P.SetValue(Me, SimCore, Nothing)
					End If
					B = B.BaseType
				End While
				inp = SimCore.GetInPorts("inp")
			End If
			Return SimCore
		End Function


	End Class

	Public Class D9out_Set_Intentionally_BoolIndicator_In_SubS_LS_SR
		Inherits OSimDeviceCore
		Public Overrides Sub Bind(ErrList As OErrorList)
			Dim BindedDev As OSimDeviceCore = Nothing
			MyBase.UnBind()
		End Sub
		Public Sub New(ByVal N As String, ByVal D As BoolIndicator)
			MyBase.New(D, N)
			MyBase.SetStudioId("8b8367f2-9a58-418d-98c2-6b69cb80172f")
			' Narrows the BoolIndicator to D9out_Set_Intentionally. Any other indicator raises
			' InvalidCastException.
			Dim x As Object = New InputPort_inp("inp", Me, CType(D, D9out_Set_Intentionally))
			x.SetStudioId("1dec0486-5a0c-4518-b76e-22d1b98a0f46")
		End Sub
		''' <summary>
		''' Uses Boolean rather than String because the owner is a BoolIndicator, which shows an on
		''' or off state instead of text.
		''' </summary>
		Public Class InputPort_inp
			Inherits OInputPort(Of Boolean)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As D9out_Set_Intentionally)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class

	End Class
	<ToolboxItem(True)>
	Public Class D9out_Set_Intentionally
		Inherits BoolIndicator
		Implements OISimDevice
		Protected WithEvents SimCore As OSimDeviceCore
		Private _SySimTooltip As String = "D9out_Set_Intentionally:BoolIndicator"
		<Description("Control Tooltip"), Category("SySim")>
		Public Property [SySimTooltip] As String
			Get
				Return _SySimTooltip
			End Get
			Set(ByVal value As String)
				_SySimTooltip = value
			End Set
		End Property

		Private LastScanTime As TimeSpan
		Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
			If (SimCore Is Nothing) Then
				SimCore = New D9out_Set_Intentionally_BoolIndicator_In_SubS_LS_SR("SubS_LS_SR.D9out_Set_Intentionally", Me)
				Dim T As Type = Me.GetType()
				Dim B As Type = T.BaseType
				While ( Not (B Is Nothing))
					Dim P As PropertyInfo = B.GetProperty("SimCore", BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
					If (P IsNot Nothing) Then
						P.SetValue(Me, SimCore, Nothing)
					End If
					B = B.BaseType
				End While
				inp = SimCore.GetInPorts("inp")
			End If
			Return SimCore
		End Function


	End Class

	Public Class D9out_Set_Luminosity_OutputTextBox_In_SubS_LS_SR
		Inherits OSimDeviceCore
		Public Overrides Sub Bind(ErrList As OErrorList)
			Dim BindedDev As OSimDeviceCore = Nothing
			MyBase.UnBind()
		End Sub
		Public Sub New(ByVal N As String, ByVal D As OutputTextBox)
			MyBase.New(D, N)
			MyBase.SetStudioId("1de44721-346d-48e5-b210-c7249bf21ca3")
			' As with the other text cores, the port's owner must be exactly D9out_Set_Luminosity
			' for the cast to succeed.
			Dim x As Object = New InputPort_inp("inp", Me, CType(D, D9out_Set_Luminosity))
			x.SetStudioId("fe9c2712-139c-4f4f-bb09-bb98a4fb4316")
		End Sub
		Public Class InputPort_inp
			Inherits OInputPort(Of String)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As D9out_Set_Luminosity)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class

	End Class
	<ToolboxItem(True)>
	Public Class D9out_Set_Luminosity
		Inherits OutputTextBox
		Implements OISimDevice
		Protected WithEvents SimCore As OSimDeviceCore
		Private _SySimTooltip As String = "D9out_Set_Luminosity:OutputTextBox"
		<Description("Control Tooltip"), Category("SySim")>
		Public Property [SySimTooltip] As String
			Get
				Return _SySimTooltip
			End Get
			Set(ByVal value As String)
				_SySimTooltip = value
			End Set
		End Property

		Private LastScanTime As TimeSpan
		Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
			If (SimCore Is Nothing) Then
				SimCore = New D9out_Set_Luminosity_OutputTextBox_In_SubS_LS_SR("SubS_LS_SR.D9out_Set_Luminosity", Me)
				Dim T As Type = Me.GetType()
				Dim B As Type = T.BaseType
				While ( Not (B Is Nothing))
					Dim P As PropertyInfo = B.GetProperty("SimCore", BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
					If (P IsNot Nothing) Then
						P.SetValue(Me, SimCore, Nothing)
					End If
					B = B.BaseType
				End While
				inp = SimCore.GetInPorts("inp")
			End If
			Return SimCore
		End Function


	End Class

	Public Class D9out_Set_Signal_OutputTextBox_In_SubS_LS_SR
		Inherits OSimDeviceCore
		Public Overrides Sub Bind(ErrList As OErrorList)
			Dim BindedDev As OSimDeviceCore = Nothing
			MyBase.UnBind()
		End Sub
		Public Sub New(ByVal N As String, ByVal D As OutputTextBox)
			MyBase.New(D, N)
			MyBase.SetStudioId("2a6dce16-a698-4604-b983-9a583f8952ed")
			' The port is built first and then tagged with its own studio id, separate from the
			' core's id set just above.
			Dim x As Object = New InputPort_inp("inp", Me, CType(D, D9out_Set_Signal))
			x.SetStudioId("4bfe7af9-3cb2-41c1-b74b-5572345664be")
		End Sub
		Public Class InputPort_inp
			Inherits OInputPort(Of String)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As D9out_Set_Signal)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class

	End Class
	<ToolboxItem(True)>
	Public Class D9out_Set_Signal
		Inherits OutputTextBox
		Implements OISimDevice
		Protected WithEvents SimCore As OSimDeviceCore
		Private _SySimTooltip As String = "D9out_Set_Signal:OutputTextBox"
		<Description("Control Tooltip"), Category("SySim")>
		Public Property [SySimTooltip] As String
			Get
				Return _SySimTooltip
			End Get
			Set(ByVal value As String)
				_SySimTooltip = value
			End Set
		End Property

		Private LastScanTime As TimeSpan
		Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
			If (SimCore Is Nothing) Then
				SimCore = New D9out_Set_Signal_OutputTextBox_In_SubS_LS_SR("SubS_LS_SR.D9out_Set_Signal", Me)
				Dim T As Type = Me.GetType()
				Dim B As Type = T.BaseType
				While ( Not (B Is Nothing))
					Dim P As PropertyInfo = B.GetProperty("SimCore", BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
					If (P IsNot Nothing) Then
						P.SetValue(Me, SimCore, Nothing)
					End If
					B = B.BaseType
				End While
				inp = SimCore.GetInPorts("inp")
			End If
			Return SimCore
		End Function


	End Class

	Public Class DXout_Current_Status_OutputTextBox_In_SubS_LS_SR
		Inherits OSimDeviceCore
		Public Overrides Sub Bind(ErrList As OErrorList)
			Dim BindedDev As OSimDeviceCore = Nothing
			MyBase.UnBind()
		End Sub
		Public Sub New(ByVal N As String, ByVal D As OutputTextBox)
			MyBase.New(D, N)
			MyBase.SetStudioId("e3ba1b78-1147-47ec-b81d-45e1adc30252")
			Dim x As Object = New InputPort_inp("inp", Me, CType(D, DXout_Current_Status))
			x.SetStudioId("f4593ae1-2c39-4904-91cf-7fa2feca9a62")
		End Sub
		Public Class InputPort_inp
			Inherits OInputPort(Of String)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As DXout_Current_Status)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class

	End Class
	<ToolboxItem(True)>
	Public Class DXout_Current_Status
		Inherits OutputTextBox
		Implements OISimDevice
		Protected WithEvents SimCore As OSimDeviceCore
		Private _SySimTooltip As String = "DXout_Current_Status:OutputTextBox"
		<Description("Control Tooltip"), Category("SySim")>
		Public Property [SySimTooltip] As String
			Get
				Return _SySimTooltip
			End Get
			Set(ByVal value As String)
				_SySimTooltip = value
			End Set
		End Property

		Private LastScanTime As TimeSpan
		Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
			' If SimCore was already set, this whole block is skipped, including the fetch of inp,
			' so inp keeps its previous value.
			If (SimCore Is Nothing) Then
				SimCore = New DXout_Current_Status_OutputTextBox_In_SubS_LS_SR("SubS_LS_SR.DXout_Current_Status", Me)
				Dim T As Type = Me.GetType()
				Dim B As Type = T.BaseType
				While ( Not (B Is Nothing))
					Dim P As PropertyInfo = B.GetProperty("SimCore", BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
					If (P IsNot Nothing) Then
						P.SetValue(Me, SimCore, Nothing)
					End If
					B = B.BaseType
				End While
				' Runs after the reflection loop, so the base classes already hold the core when
				' inp is assigned.
				inp = SimCore.GetInPorts("inp")
			End If
			Return SimCore
		End Function


	End Class

End Namespace
