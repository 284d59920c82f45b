' Connects an F4 device to the simulation framework. GetSimCore builds the device core on its
' first call, hands that same core to every ancestor type that has a SimCore property, and caches
' references to ports looked up by name. SimCore is declared WithEvents, so the three handlers
' below only receive OnAdvanceTo, OnSimulationStart and OnSimulationEnd once GetSimCore has
' assigned it. GetSimCore therefore has to be called before the simulation runs.
Imports System.ComponentModel
Imports SySimFWK
Imports Simulation_Package

Namespace Simulator_TDS.SubS_TDSPackage
<Global.System.ComponentModel.ToolboxItem(True)>
Partial Public Class F4
    Inherits Simulation_Package.F_Observe_Ability_to_be_Forced_to_clear    'User has to provide Base class implementation
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <Category("SySim")> <Description("Control Tooltip")>
    Public Property SySimTooltip As String = "F4:F_Observe_Ability_to_be_Forced_to_clear"

    Dim LastScanTime As TimeSpan    'Last sampling time

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' The core is created lazily: later calls skip this block and return the cached core, so
        ' the base-class wiring and port lookups happen once per instance.
        If SimCore Is Nothing Then
            SimCore = New F4_F_Observe_Ability_to_be_Forced_to_clear_In_SubS_TDS("SubS_TDS.F4", Me)

            ' For base class.
            Dim baseType1 As Type = Me.GetType()
            Dim baseType As Type = baseType1.BaseType
            ' Walks from the direct base type up to Object. The case-insensitive,
            ' public-or-non-public lookup lets any ancestor's property named SimCore receive this
            ' core, and ancestors without one are skipped.
            While baseType IsNot Nothing
                Dim pi As Reflection.PropertyInfo = baseType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or
                                                               Reflection.BindingFlags.Instance)
                If pi IsNot Nothing Then
                    pi.SetValue(Me, SimCore, Nothing)
                End If
                baseType = baseType.BaseType
            End While

            ' Set references to the ports
            d13out_Able_To_Be_Forced_To_Clear = SimCore.GetOutPorts("d13out_Able_To_Be_Forced_To_Clear")
            d14n_Monitoring_Time = SimCore.GetInPorts("d14n_Monitoring_Time")
            d18in_Perform_FC_P_Or_FC_P_A = SimCore.GetInPorts("d18in_Perform_FC_P_Or_FC_P_A")
            D26in_Con_Variant_A_is_used = SimCore.GetInPorts("D26in_Con_Variant_A_is_used")
            D32in_Critical_Failure_TVPS = SimCore.GetInPorts("D32in_Critical_Failure_TVPS")
            d51out_EST_EfeS_State = SimCore.GetInPorts("d51out_EST_EfeS_State")
            d9in_Occupancy_Status = SimCore.GetInPorts("d9in_Occupancy_Status")

        End If
        Return SimCore
    End Function


    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo

        Dim Fixed_Step As SMSupport.Duration = New SMSupport.Duration()
        ' A newly constructed Duration is queued as the step towards the target time Tm.
        SMQueueStep(Tm, Fixed_Step)

    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub

End Class
End Namespace
