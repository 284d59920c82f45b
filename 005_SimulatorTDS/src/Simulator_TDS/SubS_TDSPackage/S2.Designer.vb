Imports System.ComponentModel
Imports SySimFWK
Imports SySimFWK.SysSim.sched
Imports SMSupport


Namespace Simulator_TDS.SubS_TDSPackage
<ToolboxItem(True)> Public Class S2
    Inherits Simulation_Package.S_SCI_TDS_Receive_TVPS
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip As String = "S2:S_SCI_TDS_Receive_TVPS"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New S2_S_SCI_TDS_Receive_TVPS_In_SubS_TDS("SubS_TDS.S2", Me)

            Dim T As Type = Me.GetType().BaseType
            While (T IsNot Nothing)
                Dim Prop As Reflection.PropertyInfo = T.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If Prop IsNot Nothing Then
                    Prop.SetValue(Me, SimCore, Nothing)
                End If
                T = T.BaseType
            End While
            'Current device
            Me.d75out_Ability_To_Be_Forced_To_Clear = SimCore.GetOutPorts("d75out_Ability_To_Be_Forced_To_Clear")
            Me.d75out_Change_Trigger = SimCore.GetOutPorts("d75out_Change_Trigger")
            Me.d75out_Fillinglevel = SimCore.GetOutPorts("d75out_Fillinglevel")
            Me.d75out_Occupancy_Status = SimCore.GetOutPorts("d75out_Occupancy_Status")
            Me.d75out_Reason_For_Failure = SimCore.GetOutPorts("d75out_Reason_For_Failure")
            Me.d82out_FC_P_failed = SimCore.GetOutPorts("d82out_FC_P_failed")
            Me.d83out_FC_P_A_failed = SimCore.GetOutPorts("d83out_FC_P_A_failed")
            Me.d84out_Command_Rejected = SimCore.GetOutPorts("d84out_Command_Rejected")
            Me.P2in = SimCore.GetInPorts("P2in") : Me.P2in.AddAllowedInputSignal("b4e1a796-0ae4-4fd2-a860-0549bc61db69") : Me.P2in.AddAllowedInputSignal("811b4b77-eeb6-4f88-a072-16c4db414782") : Me.P2in.AddAllowedInputSignal("3c6194b6-5c51-4f34-8e65-6455b0b27b8d") : Me.P2in.AddAllowedInputSignal("8d0bdab7-aa7c-4e10-b66b-9c0d523f5809")

            'Out of Current device
            Me.t75out_TVPS_Occupancy_Status = SimCore.GetOutPorts("t75out_TVPS_Occupancy_Status")
            Me.t82out_FC_P_failed = SimCore.GetOutPorts("t82out_FC_P_failed")
            Me.t83out_FC_P_A_failed = SimCore.GetOutPorts("t83out_FC_P_A_failed")
            Me.t84out_Command_Rejected = SimCore.GetOutPorts("t84out_Command_Rejected")
        End If

        Return SimCore
    End Function

    Private LastScanTime As TimeSpan

    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        SMQueueStep(Tm, New Duration())
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class
End Namespace
