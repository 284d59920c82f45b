' Wraps an F_Monitor_Output_Channel_Disturbance_State component as a simulator device. The first
' call to GetSimCore builds the core, pushes it into any SimCore property up the inheritance chain
' and fetches four input ports and one output port by name. Later calls return the same core. The
' start and end events run SMGInitialize(False) and SMGTerminate, and each advance queues a step
' with a new Duration.
Imports System.ComponentModel
Imports SySimFWK
Imports System.Timers
Imports SMSupport

Namespace Simulator_IO.SubS_IO_SRPackage
<ToolboxItem(True)>
Public Class Block71
    Inherits NEW_LS_Components.F_Monitor_Output_Channel_Disturbance_State
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' Nothing happens here, so the event handlers stay unhooked until GetSimCore assigns the
    ''' WithEvents field.
    ''' </summary>
    Public Sub New()

    End Sub
    <Category("SySim"),
     Description("Control Tooltip")>
    Public Property SySimTooltip As String = "Block71:F_Monitor_Output_Channel_Disturbance_State"
    Dim LastScanTime As TimeSpan
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' When SimCore is already set, this branch is skipped, so the reflection pass and the port
        ' assignments run at most once per core.
        If SimCore Is Nothing Then
            SimCore = New Block71_F_Monitor_Output_Channel_Disturbance_State_In_SubS_IO_SR("SubS_IO_SR.Block71", Me)
            Dim t As Type = Me.GetType()
            Dim bt As Type = t.BaseType
            While Not (bt Is Nothing)
                ' Each ancestor type, starting from the direct base, gets the same core in an
                ' instance property named SimCore, whatever its case or visibility.
                Dim p As System.Reflection.PropertyInfo = bt.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                If Not (p Is Nothing) Then
                    p.SetValue(Me, SimCore, Nothing)
                End If
                bt = bt.BaseType
            End While

            D41in_Disturbance_ROC = SimCore.GetInPorts("D41in_Disturbance_ROC")
            D42in_Disturbance_VOC = SimCore.GetInPorts("D42in_Disturbance_VOC")
            D4in_Con_Channel_Type = SimCore.GetInPorts("D4in_Con_Channel_Type")
            D8in_Con_Monitored = SimCore.GetInPorts("D8in_Con_Monitored")
            d9out_Monitored_Disturbance_State = SimCore.GetOutPorts("d9out_Monitored_Disturbance_State")

        End If
        Return SimCore
    End Function
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim Dt As New Duration
        SMQueueStep(Tm, Dt)
    End Sub
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        'Initialization code must be put here.
        SMGInitialize(False)
    End Sub
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        'Termination code must be put here.
        SMGTerminate()
    End Sub
End Class
End Namespace
