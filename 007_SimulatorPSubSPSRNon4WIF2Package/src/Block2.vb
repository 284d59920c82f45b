' Adapts the inherited point-control device to the SySim framework. GetSimCore builds a device
' core the first time it is called, shares it with any SimCore property on the base types, and
' binds named in and out ports. After that, the core's advance, start and end events drive the
' state machine. SimCore is declared WithEvents, so the three Handles methods receive events only
' once GetSimCore has assigned it.
Option Strict Off
Imports System.Math
Imports SMSupport

<System.ComponentModel.ToolboxItem(True)>
Public Class Block2
  Inherits Simulation_Package.F_Control_Point
  Implements SySimFWK.OISimDevice

  ''' <summary>
  ''' Shadows hides any inherited SimCore member, which is why GetSimCore also pushes the new core
  ''' into the base types through reflection.
  ''' </summary>
  Protected Shadows WithEvents SimCore As SySimFWK.OSimDeviceCore
  Private LastScanTime As TimeSpan
  Private _SySimTooltip As String = "Block2:F_Control_Point"

  <ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")> Public Property SySimTooltip As String
    Get
      Return _SySimTooltip
    End Get
    Set(value As String)
      _SySimTooltip = value
    End Set
  End Property

  Public Overridable Shadows Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
    If SimCore Is Nothing Then
      ' Created only on the first call; later calls return the same core, so the reflection loop
      ' and port bindings below run once.
      SimCore = New Block2_F_Control_Point_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Block2", Me)

      'Locate the attribute declaration in the inherited device
      Dim CurrentType As Type
      CurrentType = Me.GetType
      ' Walks from the direct base up to Object, matching a SimCore property of any visibility or
      ' letter case, so base-class code reading its own SimCore gets this same core.
      Do Until CurrentType.BaseType Is Nothing
        Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.BaseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or
                                                                      Reflection.BindingFlags.Public Or
                                                                      Reflection.BindingFlags.NonPublic Or
                                                                      Reflection.BindingFlags.IgnoreCase)
        If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
        CurrentType = CurrentType.BaseType
      Loop

      ' Each port is looked up in the core by its string name.
      d10in_Required_Point_Position = SimCore.GetInPorts("d10in_Required_Point_Position")
      d11in_Observed_Ability_To_Move = SimCore.GetInPorts("d11in_Observed_Ability_To_Move")
      d13in_Observed_Movement_Failed = SimCore.GetInPorts("d13in_Observed_Movement_Failed")
      d14in_Observed_Point_Position = SimCore.GetInPorts("d14in_Observed_Point_Position")
      D18in_Con_Use_Redrive = SimCore.GetInPorts("D18in_Con_Use_Redrive")
      d19in_Observed_Last_Point_End_Position = SimCore.GetInPorts("d19in_Observed_Last_Point_End_Position")
      d21out_Required_PM_Position = SimCore.GetOutPorts("d21out_Required_PM_Position")
      d51in_EST_EfeS_State = SimCore.GetInPorts("d51in_EST_EfeS_State")
    End If
    Return SimCore
  End Function

  Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
    Dim TempTime As Duration = New Duration()
    ' Each step gets a fresh Duration together with the time the core advances to.
    SMQueueStep(Tm, TempTime)
  End Sub

  Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
    SMGInitialize(False)
  End Sub

  Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
    SMGTerminate()
  End Sub

End Class
