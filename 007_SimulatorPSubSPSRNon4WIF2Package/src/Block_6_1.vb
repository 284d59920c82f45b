' Wraps the report block as a simulation device so the framework can drive it. On the first
' GetSimCore call it creates the device core and uses reflection to give the same core to every
' base class that has a SimCore property. It then fetches the port objects by name into the
' inherited port fields and limits p3inout to a single allowed signal id. After the core exists,
' its events drive the base state machine: it is initialized at start, sent a queued step on each
' time advance, and terminated at the end.
Imports SySimFWK
Imports System.ComponentModel
Imports SMSupport
Imports Simulation_Package

<ToolboxItem(True)>
Public Class Block_6_1
  Inherits F_SCI_P_Report
  Implements OISimDevice

  <Category("SySim")>
  <Description("Control Tooltip")>
  Public Property SySimTooltip As String = "Block_6_1:F_SCI_P_Report"

  Private LastScanTime As TimeSpan

  Protected WithEvents SimCore As OSimDeviceCore
  Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
    If SimCore Is Nothing Then
      ' This core name is what other cores search for in their Bind methods, so Block_Timer and
      ' the ability slider bind their outputs to this block through it.
      SimCore = New Block_6_1_F_SCI_P_Report_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Block_6_1", Me)
      Dim ThisType As System.Type = Me.GetType
      Dim CurrentType As System.Type = ThisType.BaseType
      ' The walk starts at the direct base type and climbs to Object. Any ancestor with a property
      ' named SimCore (any case, public or not) receives this core, so base-class code works with
      ' the same instance.
      Do While CurrentType IsNot Nothing
        Dim SimCoreProperty = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase _
                                  Or Reflection.BindingFlags.NonPublic _
                                  Or Reflection.BindingFlags.Public _
                                  Or Reflection.BindingFlags.Instance)
        If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore)
        CurrentType = CurrentType.BaseType
      Loop
      ' Ports are looked up by name only after the core exists, because the lookup goes through
      ' SimCore.
      d11in_Observed_Ability_To_Move = SimCore.GetInPorts("d11in_Observed_Ability_To_Move")
      d13in_Observed_Movement_Failed = SimCore.GetInPorts("d13in_Observed_Movement_Failed")
      d14in_Observed_Point_Position = SimCore.GetInPorts("d14in_Observed_Point_Position")
      D15in_Con_Observe_Ability_To_Move = SimCore.GetInPorts("D15in_Con_Observe_Ability_To_Move")
      d17in_Observed_Degraded_Point_Position = SimCore.GetInPorts("d17in_Observed_Degraded_Point_Position")
      d50in_PDI_Connection_State = SimCore.GetInPorts("d50in_PDI_Connection_State")
      p3inout = SimCore.GetInOutPorts("p3inout")
      p3inout.AddAllowedInputSignal("1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47")
      P9out = SimCore.GetOutPorts("P9out")
    End If
    Return SimCore
  End Function


  ''' <summary>
  ''' Each framework time advance queues one state-machine step at time Tm, with a newly constructed
  ''' Duration as the expected value.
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
