' Hosts F_Observe_Ability_To_Move as a SySim toolbox device backed by a
' Block_5_F_Observe_Ability_To_Move_In_SubS_P_SR_Non_4W_IF_2 core. On the first GetSimCore call
' the core is built under the name SubS_P_SR_Non_4W_IF_2.Block_5 and given to each ancestor's
' SimCore property. The core then resolves the inherited port fields: one String output and ten
' inputs. After that, the core's advance, start and end events drive the inherited SMQueueStep,
' SMGInitialize and SMGTerminate routines.
Imports SySimFWK.Common
Imports SySimFWK
Imports Simulation_Package
Imports SMSupport

<System.ComponentModel.ToolboxItem(True)> _
Public Class Block_5
    Inherits Simulation_Package.F_Observe_Ability_To_Move
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    <System.ComponentModel.Category("SySim")> _
    <System.ComponentModel.Description("Control Tooltip")> _
    Public Property SySimTooltip As String = "Block_5:F_Observe_Ability_To_Move"
    Private LastScanTime As TimeSpan


    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' Passing Me ties the core to this device, because the core's constructor uses it as
            ' the owner of every port it creates.
            SimCore = New Block_5_F_Observe_Ability_To_Move_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Block_5", Me)
            Dim ThisType As System.Type = Me.GetType
            Dim CurrentType As System.Type = ThisType.BaseType
            ' The loop checks only ancestors, starting from BaseType. The SimCore member declared
            ' in this class is a field, not a property, so GetProperty would not match it anyway.
            Do While CurrentType IsNot Nothing
                Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            Loop
' These names and payload types mirror the ports created in the core's constructor; for example,
' d11out is an OOutputPort(Of String) in both places. Renaming a port in only one place breaks
' this lookup.
d11out_Observed_Ability_To_Move = DirectCast(SimCore.GetOutPorts("d11out_Observed_Ability_To_Move"), SySimFWK.OOutputPort(Of String))
D15in_Con_Observe_Ability_To_Move = DirectCast(SimCore.GetInPorts("D15in_Con_Observe_Ability_To_Move"), SySimFWK.OInputPort(Of Boolean))
D26in_Con_PM1n_Crucial_Activation = DirectCast(SimCore.GetInPorts("D26in_Con_PM1n_Crucial_Activation"), SySimFWK.OInputPort(Of Boolean))
D27in_Con_PM2_Non_Crucial_Activation = DirectCast(SimCore.GetInPorts("D27in_Con_PM2_Non_Crucial_Activation"), SySimFWK.OInputPort(Of Boolean))
D28in_Con_PM2n_Non_Crucial_Activation = DirectCast(SimCore.GetInPorts("D28in_Con_PM2n_Non_Crucial_Activation"), SySimFWK.OInputPort(Of Boolean))
D29in_Ability_To_Move_PM1_Crucial = DirectCast(SimCore.GetInPorts("D29in_Ability_To_Move_PM1_Crucial"), SySimFWK.OInputPort(Of String))
D30in_Ability_To_Move_PM1n_Crucial = DirectCast(SimCore.GetInPorts("D30in_Ability_To_Move_PM1n_Crucial"), SySimFWK.OInputPort(Of String))
D31in_Ability_To_Move_PM2_Non_Crucial = DirectCast(SimCore.GetInPorts("D31in_Ability_To_Move_PM2_Non_Crucial"), SySimFWK.OInputPort(Of String))
D32in_Ability_To_Move_PM2n_Non_Crucial = DirectCast(SimCore.GetInPorts("D32in_Ability_To_Move_PM2n_Non_Crucial"), SySimFWK.OInputPort(Of String))
D33in_Internal_Trigger_Ability_To_Move_Point_Available = DirectCast(SimCore.GetInPorts("D33in_Internal_Trigger_Ability_To_Move_Point_Available"), SySimFWK.OInputPort(Of Boolean))
d51in_EST_EfeS_State = DirectCast(SimCore.GetInPorts("d51in_EST_EfeS_State"), SySimFWK.OInputPort(Of String))
        End If

        Return SimCore
    End Function



    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim DT As New Duration
        SMQueueStep(Tm, DT)
    End Sub

    ''' <summary>
    ''' SMGInitialize is passed False at every simulation start, and SMGTerminate below is its
    ''' counterpart at the end.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class
