' Connects the movement-failed observer block to the simulation framework. The core class
' registers four typed inputs and one Boolean output. On Bind it sends that output to the
' same-named input on every core named Block2 and on every core named Block_6_1. The device class
' builds the core lazily, gives it to each base class that has a SimCore property, and caches the
' ports. Afterwards the framework's start, advance and end events drive the base state machine.
Imports SySimFWK
Imports System.ComponentModel
Imports SMSupport
Imports Simulation_Package

Public Class Block_Timer_F_Observe_Movement_Failed_In_SubS_P_SR_Non_4W_IF_2
  Inherits OSimDeviceCore

  ''' <summary>
  ''' Existing links are cleared first. The single output is then bound in two passes, one for each
  ''' target name, so each matching core receives d13in_Observed_Movement_Failed. If a target name
  ''' matches no cores, that pass does nothing.
  ''' </summary>
  Public Overrides Sub Bind(ErrList As OErrorList)
    Dim DestCore As OSimDeviceCore = Nothing
    MyBase.UnBind()
    For Each DestCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block2")
      MyBase.BindPort(DestCore, "d13out_Observed_Movement_Failed", "d13in_Observed_Movement_Failed", ErrList)
    Next
    ' Block_6_1 is the second consumer of this output, and its GetSimCore fetches a
    ' d13in_Observed_Movement_Failed input for this binding.
    For Each DestCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_6_1")
      MyBase.BindPort(DestCore, "d13out_Observed_Movement_Failed", "d13in_Observed_Movement_Failed", ErrList)
    Next
  End Sub

  ''' <summary>
  ''' The port names given here are the same strings GetSimCore later passes to GetInPorts and
  ''' GetOutPorts; the ids only tag the ports for the framework.
  ''' </summary>
  Public Sub New(N As String, D As F_Observe_Movement_Failed)
    MyBase.New(D, N)
    MyBase.SetStudioId("70b3ee74-4dd7-4c4b-a3c9-72254a410b49")
    Dim P As Object = New InputPort_d12in_Required_PM_Position("d12in_Required_PM_Position", Me, D)
    P.SetStudioId("a20b8b15-3e97-413f-820b-68e4c32ecd96")
    P = New OutputPort_d13out_Observed_Movement_Failed("d13out_Observed_Movement_Failed", Me, D)
    P.SetStudioId("efce529c-be72-40ec-a008-2567b98bc98d")
    P = New InputPort_d14in_Observed_Point_Position("d14in_Observed_Point_Position", Me, D)
    P.SetStudioId("bfd34452-cfbb-4459-8991-efa21ac88172")
    P = New InputPort_D20in_Con_tmax_PM_Operation("D20in_Con_tmax_PM_Operation", Me, D)
    P.SetStudioId("dcef173d-2607-47e9-a4ad-021d567a149d")
    P = New InputPort_t21in_Movement_Failed("t21in_Movement_Failed", Me, D)
    P.SetStudioId("b82a27d2-d03c-4464-9ea4-e77604cd6861")
  End Sub

  Public Class InputPort_d12in_Required_PM_Position
    Inherits OInputPort(Of String)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block_Timer)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

  ''' <summary>
  ''' The output type is Boolean, so each input bound to it must accept Boolean values.
  ''' </summary>
  Public Class OutputPort_d13out_Observed_Movement_Failed
    Inherits OOutputPort(Of Boolean)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block_Timer)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

  Public Class InputPort_d14in_Observed_Point_Position
    Inherits OInputPort(Of String)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block_Timer)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

  ''' <summary>
  ''' D20in_Con_tmax_PM_Operation carries an Integer, unlike the other inputs here, which carry
  ''' String or PulsedIn values.
  ''' </summary>
  Public Class InputPort_D20in_Con_tmax_PM_Operation
    Inherits OInputPort(Of Integer)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block_Timer)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

  ''' <summary>
  ''' This input carries PulsedIn values from the profile data types rather than plain strings.
  ''' </summary>
  Public Class InputPort_t21in_Movement_Failed
    Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block_Timer)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

End Class

<ToolboxItem(True)>
Public Class Block_Timer
  Inherits F_Observe_Movement_Failed
  Implements OISimDevice

  <Category("SySim")>
  <Description("Control Tooltip")>
  Public Property SySimTooltip As String = "Block_Timer:F_Observe_Movement_Failed"

  Private LastScanTime As TimeSpan

  Protected WithEvents SimCore As OSimDeviceCore
  Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
    If SimCore Is Nothing Then
      ' The name "SubS_P_SR_Non_4W_IF_2.Block_Timer" is the key under which other cores can find
      ' this block.
      SimCore = New Block_Timer_F_Observe_Movement_Failed_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Block_Timer", Me)
      Dim ThisType As System.Type = Me.GetType
      Dim CurrentType As System.Type = ThisType.BaseType
      ' Walks up from the base type, so a base-class property called SimCore is set to this core
      ' even if it is non-public or cased differently.
      Do While CurrentType IsNot Nothing
        Dim SimCoreProperty = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase _
                                  Or Reflection.BindingFlags.NonPublic _
                                  Or Reflection.BindingFlags.Public _
                                  Or Reflection.BindingFlags.Instance)
        If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore)
        CurrentType = CurrentType.BaseType
      Loop
      ' The port fields are filled only after the core and its ports exist; a misspelled name here
      ' would not match the port registered in the constructor.
      d12in_Required_PM_Position = SimCore.GetInPorts("d12in_Required_PM_Position")
      d13out_Observed_Movement_Failed = SimCore.GetOutPorts("d13out_Observed_Movement_Failed")
      d14in_Observed_Point_Position = SimCore.GetInPorts("d14in_Observed_Point_Position")
      D20in_Con_tmax_PM_Operation = SimCore.GetInPorts("D20in_Con_tmax_PM_Operation")
      t21in_Movement_Failed = SimCore.GetInPorts("t21in_Movement_Failed")
    End If
    Return SimCore
  End Function


  ''' <summary>
  ''' Each advance queues a single step at Tm, with a newly created Duration.
  ''' </summary>
  Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
    Dim Expected As New Duration
    Me.SMQueueStep(Tm, Expected)
  End Sub

  ''' <summary>
  ''' Initialization is passed False and runs only when the framework raises its start event.
  ''' </summary>
  Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
    Me.SMGInitialize(False)
  End Sub

  Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
    Me.SMGTerminate()
  End Sub

End Class
