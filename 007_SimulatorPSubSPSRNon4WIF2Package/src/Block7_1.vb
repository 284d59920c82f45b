' Wraps the inherited SCI point-command device for SySim in the same way. The first GetSimCore
' call creates the core, copies it into any base SimCore property, and binds the move-point,
' connection-state and output ports. The core's advance, start and end events then feed the state
' machine.
Option Strict Off
Imports System.Math
Imports SMSupport

<System.ComponentModel.ToolboxItem(True)>
Public Class Block7_1
  Inherits Simulation_Package.S_SCI_P_Command
  Implements SySimFWK.OISimDevice

  Protected Shadows WithEvents SimCore As SySimFWK.OSimDeviceCore
  Private LastScanTime As TimeSpan
  Private _SySimTooltip As String = "Block7_1:S_SCI_P_Command"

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
      ' Built once; the reflection loop and port lookups below run only on this first call, so any
      ' further port must be bound here.
      SimCore = New Block7_1_S_SCI_P_Command_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Block7_1", Me)

      'Locate the attribute declaration in the inherited device
      Dim CurrentType As Type
      CurrentType = Me.GetType
      ' Stops once the current type has no base, after Object has been checked as a base.
      Do Until CurrentType.BaseType Is Nothing
        Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.BaseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or
                                                                      Reflection.BindingFlags.Public Or
                                                                      Reflection.BindingFlags.NonPublic Or
                                                                      Reflection.BindingFlags.IgnoreCase)
        If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
        CurrentType = CurrentType.BaseType
      Loop

      ' Three inputs and one output are fetched by name from the core; the handlers below do not
      ' read them directly.
      d2in_Move_Point = SimCore.GetInPorts("d2in_Move_Point")
      d50in_PDI_Connection_State = SimCore.GetInPorts("d50in_PDI_Connection_State")
      P3out = SimCore.GetOutPorts("P3out")
      t1in_Move_Point = SimCore.GetInPorts("t1in_Move_Point")
    End If
    Return SimCore
  End Function

  Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
    Dim TempTime As Duration = New Duration()
    SMQueueStep(Tm, TempTime)
  End Sub

  Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
    ' The start and end events bracket the run with SMGInitialize and SMGTerminate, and
    ' OnAdvanceTo queues each step in between.
    SMGInitialize(False)
  End Sub

  Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
    SMGTerminate()
  End Sub

End Class
