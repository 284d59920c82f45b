' Connects the receive block to the simulation framework through two classes. The core class
' registers one output and four typed inputs, each with an id, and binds the output to the
' matching input on every core named Block2. The device class creates that core on first request,
' shares it with its base classes through reflection, and caches the ports in the inherited
' fields. Framework events then start, step and end the base state machine. The port names used in
' the core constructor, in Bind and in GetSimCore must stay identical, because the name string is
' the only link between them.
Imports SySimFWK
Imports System.ComponentModel
Imports SMSupport
Imports Simulation_Package

Public Class Block_8_F_SCI_P_Recieve_In_SubS_P_SR_Non_4W_IF_2
  Inherits OSimDeviceCore

  ''' <summary>
  ''' UnBind runs first so that calling Bind again replaces earlier connections instead of adding to
  ''' them. Every core named Block2 gets a connection; if none exist, nothing is bound. Binding
  ''' problems go into ErrList.
  ''' </summary>
  Public Overrides Sub Bind(ErrList As OErrorList)
    Dim DestCore As OSimDeviceCore = Nothing
    MyBase.UnBind()
    For Each DestCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block2")
      MyBase.BindPort(DestCore, "d10out_Required_Point_Position", "d10in_Required_Point_Position", ErrList)
    Next
  End Sub

  ''' <summary>
  ''' Each port is created with this core and with the owning device D. P is declared as Object, so
  ''' the SetStudioId calls are late-bound.
  ''' </summary>
  Public Sub New(N As String, D As F_SCI_P_Recieve)
    MyBase.New(D, N)
    MyBase.SetStudioId("26b26c42-6940-4d24-97c1-b1bd375b3b84")
    Dim P As Object = New OutputPort_d10out_Required_Point_Position("d10out_Required_Point_Position", Me, D)
    P.SetStudioId("8b897406-670a-4a96-852e-f1671d2cc2b5")
    P = New InputPort_d11in_Observed_Ability_To_Move("d11in_Observed_Ability_To_Move", Me, D)
    P.SetStudioId("70edfb68-1b29-4cdf-b807-c162ccc0e2ea")
    P = New InputPort_d12in_Required_PM_Position("d12in_Required_PM_Position", Me, D)
    P.SetStudioId("ca3e4096-6933-45b4-8f99-4a93f49ecc1e")
    P = New InputPort_d50in_PDI_Connection_State("d50in_PDI_Connection_State", Me, D)
    P.SetStudioId("ced0fb99-6797-492d-bbe1-58daa4d32dfe")
    P = New InputPort_P3in("P3in", Me, D)
    P.SetStudioId("65d51893-fffa-479e-a8b8-d7e8b5f8775b")
  End Sub

  ''' <summary>
  ''' Each nested port class only fixes the value type carried on the wire; d10out carries String
  ''' values.
  ''' </summary>
  Public Class OutputPort_d10out_Required_Point_Position
    Inherits OOutputPort(Of String)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block_8)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

  Public Class InputPort_d11in_Observed_Ability_To_Move
    Inherits OInputPort(Of String)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block_8)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

  Public Class InputPort_d12in_Required_PM_Position
    Inherits OInputPort(Of String)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block_8)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

  Public Class InputPort_d50in_PDI_Connection_State
    Inherits OInputPort(Of String)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block_8)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

  ''' <summary>
  ''' P3in carries SCI_P_1 values rather than strings, so a source bound to it must produce that
  ''' type.
  ''' </summary>
  Public Class InputPort_P3in
    Inherits OInputPort(Of SCI_P_1)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block_8)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

End Class

<ToolboxItem(True)>
Public Class Block_8
  Inherits F_SCI_P_Recieve
  Implements OISimDevice

  <Category("SySim")>
  <Description("Control Tooltip")>
  Public Property SySimTooltip As String = "Block_8:F_SCI_P_Recieve"

  Private LastScanTime As TimeSpan

  Protected WithEvents SimCore As OSimDeviceCore
  Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
    If SimCore Is Nothing Then
      ' The name "SubS_P_SR_Non_4W_IF_2.Block_8" is the key other cores would pass to
      ' GetAllSimCoreNamed to reach this block.
      SimCore = New Block_8_F_SCI_P_Recieve_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Block_8", Me)
      Dim ThisType As System.Type = Me.GetType
      Dim CurrentType As System.Type = ThisType.BaseType
      ' The same reflection walk as in the other devices: every ancestor exposing a SimCore
      ' property is pointed at the new core.
      Do While CurrentType IsNot Nothing
        Dim SimCoreProperty = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase _
                                  Or Reflection.BindingFlags.NonPublic _
                                  Or Reflection.BindingFlags.Public _
                                  Or Reflection.BindingFlags.Instance)
        If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore)
        CurrentType = CurrentType.BaseType
      Loop
      ' GetOutPorts and GetInPorts resolve the ports registered in the constructor, so
      ' "d10out_Required_Point_Position" here must match the name used there.
      d10out_Required_Point_Position = SimCore.GetOutPorts("d10out_Required_Point_Position")
      d11in_Observed_Ability_To_Move = SimCore.GetInPorts("d11in_Observed_Ability_To_Move")
      d12in_Required_PM_Position = SimCore.GetInPorts("d12in_Required_PM_Position")
      d50in_PDI_Connection_State = SimCore.GetInPorts("d50in_PDI_Connection_State")
      P3in = SimCore.GetInPorts("P3in")
      ' Of the inputs, only P3in is restricted with an allowed input signal id.
      P3in.AddAllowedInputSignal("342e4e67-6e20-495c-8078-f4b65d014046")
    End If
    Return SimCore
  End Function


  ''' <summary>
  ''' One state-machine step is queued per advance, with a default Duration passed as the expected
  ''' value.
  ''' </summary>
  Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
    Dim Expected As New Duration
    Me.SMQueueStep(Tm, Expected)
  End Sub

  Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
    Me.SMGInitialize(False)
  End Sub

  Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
    Me.SMGTerminate()
  End Sub

End Class
