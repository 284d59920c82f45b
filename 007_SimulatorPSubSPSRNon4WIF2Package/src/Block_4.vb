' Wraps the F_Observe_Degraded_Point_Position behaviour as a SySim toolbox device. GetSimCore
' builds the device core on first use and hands it to every base type that has a SimCore property.
' It then fills the inherited port fields by looking each port up by name in that core. Because
' SimCore is declared WithEvents, the three handlers below receive the core's advance, start and
' end events only after GetSimCore has assigned it.
Imports SySimFWK.Common
Imports SySimFWK
Imports Simulation_Package
Imports SMSupport

<System.ComponentModel.ToolboxItem(True)> _
Public Class Block_4
    Inherits Simulation_Package.F_Observe_Degraded_Point_Position
    Implements SySimFWK.OISimDevice

    ''' <summary>
    ''' Assigning this field also attaches the Handles methods below, so while it is Nothing no
    ''' simulation events reach this device.
    ''' </summary>
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    <System.ComponentModel.Category("SySim")> _
    <System.ComponentModel.Description("Control Tooltip")> _
    Public Property SySimTooltip As String = "D33in_Internal_Trigger_Ability_To_Move_Point_Available represents all subsystem internal occurences of conditions making the subsystem unable to move. "
    Private LastScanTime As TimeSpan


    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' Lazy creation: later calls return the same core, so the reflection walk and the port
        ' lookups run once per instance.
        If SimCore Is Nothing Then
            SimCore = New Block_4_F_Observe_Degraded_Point_Position_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Block_4", Me)
            Dim ThisType As System.Type = Me.GetType
            Dim CurrentType As System.Type = ThisType.BaseType
            ' Walks from the direct base type up to and past System.Object, whose BaseType is
            ' Nothing. Any SimCore property found on the way, in any letter case and public or
            ' not, receives this same core, so ancestor code and this class share one instance.
            Do While CurrentType IsNot Nothing
                Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            Loop
' Each string must equal a port name that the core's constructor registered with the same payload
' type. If the found port has another type, DirectCast throws.
d14in_Observed_Point_Position = DirectCast(SimCore.GetInPorts("d14in_Observed_Point_Position"), SySimFWK.OInputPort(Of String))
D22in_PM1_Crucial_Position = DirectCast(SimCore.GetInPorts("D22in_PM1_Crucial_Position"), SySimFWK.OInputPort(Of String))
D23in_PM1n_Crucial_Position = DirectCast(SimCore.GetInPorts("D23in_PM1n_Crucial_Position"), SySimFWK.OInputPort(Of String))
D24in_PM2_Non_Crucial_Position = DirectCast(SimCore.GetInPorts("D24in_PM2_Non_Crucial_Position"), SySimFWK.OInputPort(Of String))
D25in_PM2n_Non_Crucial_Position = DirectCast(SimCore.GetInPorts("D25in_PM2n_Non_Crucial_Position"), SySimFWK.OInputPort(Of String))
D26in_Con_PM1n_Crucial_Activation = DirectCast(SimCore.GetInPorts("D26in_Con_PM1n_Crucial_Activation"), SySimFWK.OInputPort(Of Boolean))
D27in_Con_PM2_Non_Crucial_Activation = DirectCast(SimCore.GetInPorts("D27in_Con_PM2_Non_Crucial_Activation"), SySimFWK.OInputPort(Of Boolean))
D28in_Con_PM2n_Non_Crucial_Activation = DirectCast(SimCore.GetInPorts("D28in_Con_PM2n_Non_Crucial_Activation"), SySimFWK.OInputPort(Of Boolean))
d30out_Observed_Degraded_Point_Position = DirectCast(SimCore.GetOutPorts("d30out_Observed_Degraded_Point_Position"), SySimFWK.OOutputPort(Of String))
d51in_EST_EfeS_State = DirectCast(SimCore.GetInPorts("d51in_EST_EfeS_State"), SySimFWK.OInputPort(Of String))
        End If

        Return SimCore
    End Function



    ''' <summary>
    ''' The core calls this for each time advance, and a new Duration is built on every step rather
    ''' than reused.
    ''' </summary>
    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim DT As New Duration
        SMQueueStep(Tm, DT)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class
