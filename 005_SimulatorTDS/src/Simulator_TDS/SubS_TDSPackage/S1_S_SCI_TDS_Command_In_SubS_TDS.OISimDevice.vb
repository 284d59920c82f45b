' Exposes the inherited S_SCI_TDS_Command block as a simulation device. GetSimCore builds the core
' on first call, pushes it into any SimCore property of the base types, and binds one output and
' six input ports by name. The core's start, advance and end events then initialize, step and
' terminate the inherited state machine.
Imports SySimFWK
Imports SMSupport
Imports System.ComponentModel
Namespace Simulator_TDS.SubS_TDSPackage
    ''' <summary>
    '''alternative to SimDevice without GUI Component
    '''with shared components S1
    ''' </summary>
    <ToolboxItem(True)>
    Public Class S1
    Inherits Simulation_Package.S_SCI_TDS_Command
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <Category("SySim")>
    <Description("Control Tooltip")>
    Public Property SySimTooltip As String = "S1:S_SCI_TDS_Command"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New S1_S_SCI_TDS_Command_In_SubS_TDS("SubS_TDS.S1", Me)


           'Aus d. Package: Simulation_Package.S_SCI_TDS_Command
           Dim ty As Type = Me.GetType()
           'try to set the SimCore property of the base - Type
           'hint: if the name isn_t SimCore it will not work
           Dim tb As Type = ty.BaseType
           Do Until tb Is Nothing
               Dim pi As Reflection.PropertyInfo = tb.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
               If Not pi Is Nothing Then
                  ' Every matching ancestor gets the same core instance, so base-class code and
                  ' this class share one core.
                  pi.SetValue(Me, SimCore, Nothing)
               End If
               tb = tb.BaseType
           Loop
' Port names are matched against the core's ports; P1out is the only output, and the rest are
' inputs with no allowed-signal registration.
d50_PDI_Connection_State = SimCore.GetInPorts("d50_PDI_Connection_State")
d70in_Mode_Of_FC = SimCore.GetInPorts("d70in_Mode_Of_FC")
P1out = SimCore.GetOutPorts("P1out")
t70in_FC = SimCore.GetInPorts("t70in_FC")
t72in_Update_Filling_Level = SimCore.GetInPorts("t72in_Update_Filling_Level")
t73in_Cancel = SimCore.GetInPorts("t73in_Cancel")
t74in_DRFC = SimCore.GetInPorts("t74in_DRFC")

        End If
Return SimCore
    End Function


    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        ' A fresh Duration is passed on every advance rather than reused between steps.
        Dim DELtm As New Duration
        SMQueueStep(Tm, DELtm)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
    End Class
End Namespace
