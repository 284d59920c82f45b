' Wraps pulse indicator controls as simulation devices. Each control class creates its device core
' lazily on the first GetSimCore call. It then pushes that core into any SimCore property found on
' its ancestor types by reflection, and fetches the "inp" input port into the control's inp
' member. After that, the core's events drive the control's state machine: a run start initializes
' it, each time advance queues a step, and the run end terminates it. The core classes give
' themselves a studio id and build one "inp" port that carries PulsedIn values.
Namespace NEW_Simulator_LS.SubS_LS_SRPackage

<System.ComponentModel.ToolboxItem(True)> Public Class Out_SMI_T19
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements SySimFWK.OISimDevice

#Region "SySim"

  ''' <summary>
  ''' Declared WithEvents, so the Handles methods below are attached only once GetSimCore assigns
  ''' this field; until then no simulation events reach the control.
  ''' </summary>
  Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

  <System.ComponentModel.Category("SySim")>
  <System.ComponentModel.Description("Control Tooltip")>
  Public Property SySimTooltip As String = "Out_SMI_T19:PulseIndicator"

  ''' <summary>
  ''' Builds the core only on the first call, so every later call returns the same instance; the
  ''' name "SubS_LS_SR.Out_SMI_T19" prefixes the device with its subsystem.
  ''' </summary>
  Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore

    If SimCore Is Nothing Then
      SimCore = New Out_SMI_T19_PulseIndicator_In_SubS_LS_SR("SubS_LS_SR.Out_SMI_T19", Me)

      ' Walks every ancestor type, matching a public or non-public instance property named SimCore
      ' case-insensitively, and stores the new core there so base-class code works on the same
      ' core as this class.
      Dim T As Type = Me.GetType()
      Dim B As Type = T.BaseType
      Do While B IsNot Nothing
        Dim FB As System.Reflection.PropertyInfo = B.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
        If FB IsNot Nothing Then
          FB.SetValue(Me, SimCore, Nothing)
        End If
        B = B.BaseType
      Loop

      ' "inp" must equal the port name given in the core's constructor, or the lookup will not
      ' find that port.
      Me.inp = SimCore.GetInPorts("inp")


    End If
    Return SimCore
  End Function

  Private LastScanTime As TimeSpan
  ''' <summary>
  ''' Each time advance queues one state-machine step at time Tm with a new Duration.
  ''' </summary>
  Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
    Dim Dur As New SMSupport.Duration
    Me.SMQueueStep(Tm, Dur)
  End Sub

  ''' <summary>
  ''' A run's start and end map straight onto the state machine's SMGInitialize and SMGTerminate
  ''' calls.
  ''' </summary>
  Sub OnSimulationStart() Handles SimCore.OnSimulationStart
    Me.SMGInitialize(False)
  End Sub

  Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
    Me.SMGTerminate()
  End Sub

#End Region

End Class

''' <summary>
''' Core for one indicator; it identifies itself by studio id and owns a single input port.
''' </summary>
Public Class Out_SMI_T20_PulseIndicator_In_SubS_LS_SR
  Inherits SySimFWK.OSimDeviceCore

  ''' <summary>
  ''' Bind only calls the base UnBind, so this core makes no connections of its own when bound.
  ''' </summary>
  Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)

    Dim Subs As SySimFWK.OSimDeviceCore = Nothing

    MyBase.UnBind()

  End Sub

  Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
    MyBase.New(D, N)

    Me.SetStudioId("76cd7a11-5166-4ae8-bb60-63e810fad214")

    ' Port is held as Object, so the SetStudioId call on the next line is late-bound.
    Dim Port As Object = New InputPort_inp("inp", Me, D)
    Port.SetStudioId("4dbc351e-1b8f-4eab-b464-117b38bc1aa1")

  End Sub

  ''' <summary>
  ''' Input port typed to PulsedIn values, with the indicator control as its owner.
  ''' </summary>
  Public Class InputPort_inp
    Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

    Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_SMI_T20)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
End Class

<System.ComponentModel.ToolboxItem(True)> Public Class Out_SMI_T20
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements SySimFWK.OISimDevice

#Region "SySim"

  Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

  <System.ComponentModel.Category("SySim")>
  <System.ComponentModel.Description("Control Tooltip")>
  Public Property SySimTooltip As String = "Out_SMI_T20:PulseIndicator"

  ''' <summary>
  ''' Same lazy creation as Out_SMI_T19, but under the name "SubS_LS_SR.Out_SMI_T20".
  ''' </summary>
  Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore

    If SimCore Is Nothing Then
      SimCore = New Out_SMI_T20_PulseIndicator_In_SubS_LS_SR("SubS_LS_SR.Out_SMI_T20", Me)

      Dim T As Type = Me.GetType()
      Dim B As Type = T.BaseType
      Do While B IsNot Nothing
        Dim FB As System.Reflection.PropertyInfo = B.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
        If FB IsNot Nothing Then
          FB.SetValue(Me, SimCore, Nothing)
        End If
        B = B.BaseType
      Loop

      ' Must run after the core exists, since the port comes from that core.
      Me.inp = SimCore.GetInPorts("inp")


    End If
    Return SimCore
  End Function

  Private LastScanTime As TimeSpan
  Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
    Dim Dur As New SMSupport.Duration
    Me.SMQueueStep(Tm, Dur)
  End Sub

  Sub OnSimulationStart() Handles SimCore.OnSimulationStart
    Me.SMGInitialize(False)
  End Sub

  Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
    Me.SMGTerminate()
  End Sub

#End Region

End Class

''' <summary>
''' Core paired with Out_SMI_T21, built the same way with its own studio ids.
''' </summary>
Public Class Out_SMI_T21_PulseIndicator_In_SubS_LS_SR
  Inherits SySimFWK.OSimDeviceCore

  Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)

    Dim Subs As SySimFWK.OSimDeviceCore = Nothing

    MyBase.UnBind()

  End Sub

  Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
    MyBase.New(D, N)

    Me.SetStudioId("b1498dcc-2a2f-407f-8e93-c1abf17100d9")

    Dim Port As Object = New InputPort_inp("inp", Me, D)
    Port.SetStudioId("bcfa857d-7133-4932-8aa0-6f8d5e5a0c85")

  End Sub

  Public Class InputPort_inp
    Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

    ''' <summary>
    ''' The owner parameter is typed to the Out_SMI_T21 control.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_SMI_T21)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class
End Class

<System.ComponentModel.ToolboxItem(True)> Public Class Out_SMI_T21
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements SySimFWK.OISimDevice

#Region "SySim"

  Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

  <System.ComponentModel.Category("SySim")>
  <System.ComponentModel.Description("Control Tooltip")>
  Public Property SySimTooltip As String = "Out_SMI_T21:PulseIndicator"

  ''' <summary>
  ''' Lazy creation under the name "SubS_LS_SR.Out_SMI_T21"; repeated calls return the cached core.
  ''' </summary>
  Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore

    If SimCore Is Nothing Then
      SimCore = New Out_SMI_T21_PulseIndicator_In_SubS_LS_SR("SubS_LS_SR.Out_SMI_T21", Me)

      Dim T As Type = Me.GetType()
      Dim B As Type = T.BaseType
      Do While B IsNot Nothing
        Dim FB As System.Reflection.PropertyInfo = B.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
        If FB IsNot Nothing Then
          FB.SetValue(Me, SimCore, Nothing)
        End If
        B = B.BaseType
      Loop

      Me.inp = SimCore.GetInPorts("inp")


    End If
    Return SimCore
  End Function

  Private LastScanTime As TimeSpan
  ''' <summary>
  ''' Time advances from the core become queued state-machine steps, as in the other two controls.
  ''' </summary>
  Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
    Dim Dur As New SMSupport.Duration
    Me.SMQueueStep(Tm, Dur)
  End Sub

  Sub OnSimulationStart() Handles SimCore.OnSimulationStart
    Me.SMGInitialize(False)
  End Sub

  Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
    Me.SMGTerminate()
  End Sub

#End Region

End Class

End Namespace
