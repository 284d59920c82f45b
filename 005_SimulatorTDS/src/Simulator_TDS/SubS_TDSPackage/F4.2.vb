' Wraps the F_Observe_Ability_to_be_Forced_to_clear behaviour as a simulator device. GetSimCore
' lazily builds a core named "SubS_TDS.F4", hands that core to its base classes, and stores the
' core's ports in the inherited port fields. Three handlers then tie the core's events to the
' inherited sequence-machine routines. GetSimCore must run before the core raises events, because
' WithEvents handlers only fire once SimCore holds an object.
Imports SequenceMachine
Imports SMSupport
Imports SySimFWK
Imports Simulation_Package

Namespace Simulator_TDS.SubS_TDSPackage
<System.ComponentModel.ToolboxItem(True)>
Public Class F4
    Inherits F_Observe_Ability_to_be_Forced_to_clear
    Implements OISimDevice
    Protected WithEvents SimCore As OSimDeviceCore

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "F4:F_Observe_Ability_to_be_Forced_to_clear" Implements OISimDevice.SySimTooltip
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If (SimCore Is Nothing) Then
            SimCore = New F4_F_Observe_Ability_to_be_Forced_to_clear_In_SubS_TDS("SubS_TDS.F4", Me)
            ' Walks every ancestor type and writes the same core into any instance property named
            ' SimCore, matched case-insensitively, public or not, so base-class code uses this
            ' core as well; the loop stops when BaseType returns Nothing past Object.
            Dim t As Type = Me.GetType.BaseType
            Do While t IsNot Nothing
                Dim SimCoreProperty As Reflection.PropertyInfo = t.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance)
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                t = t.BaseType
            Loop
            ' Each name must equal one created by the core's constructor; F6's Bind targets
            ' d14n_Monitoring_Time by this exact spelling.
            Me.d13out_Able_To_Be_Forced_To_Clear = SimCore.GetOutPorts("d13out_Able_To_Be_Forced_To_Clear")
            Me.d14n_Monitoring_Time = SimCore.GetInPorts("d14n_Monitoring_Time")
            Me.d18in_Perform_FC_P_Or_FC_P_A = SimCore.GetInPorts("d18in_Perform_FC_P_Or_FC_P_A")
            Me.D26in_Con_Variant_A_is_used = SimCore.GetInPorts("D26in_Con_Variant_A_is_used")
            Me.D32in_Critical_Failure_TVPS = SimCore.GetInPorts("D32in_Critical_Failure_TVPS")
            Me.d51out_EST_EfeS_State = SimCore.GetInPorts("d51out_EST_EfeS_State")
            Me.d9in_Occupancy_Status = SimCore.GetInPorts("d9in_Occupancy_Status")
        End If
        Return SimCore
    End Function

    Private LastScanTime As TimeSpan
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        ' A new Duration is built on every advance and passed with the target time to the queued
        ' step.
        Dim D As New SMSupport.Duration
        SMQueueStep(Tm, D)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class
End Namespace
