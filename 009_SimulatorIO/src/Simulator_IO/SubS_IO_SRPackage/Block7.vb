' Wraps an F_Detect_Input_Channel_State component as a simulator device. GetSimCore builds a
' Block7_F_Detect_Input_Channel_State_In_SubS_IO_SR core named "SubS_IO_SR.Block7" on first use,
' shares it with the base types and copies its seven ports into the component. SimCore is declared
' WithEvents, so the start, advance and end handlers below only receive events once GetSimCore has
' assigned the core.
Imports System.ComponentModel
Imports SySimFWK
Imports System.Timers
Imports SMSupport

Namespace Simulator_IO.SubS_IO_SRPackage
<ToolboxItem(True)>
Public Class Block7
    Inherits NEW_LS_Components.F_Detect_Input_Channel_State
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' The constructor does no work, so no core exists and no handler is hooked until GetSimCore is
    ''' first called.
    ''' </summary>
    Public Sub New()

    End Sub
    <Category("SySim"),
     Description("Control Tooltip")>
    Public Property SySimTooltip As String = "Block7:F_Detect_Input_Channel_State"
    Dim LastScanTime As TimeSpan
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Block7_F_Detect_Input_Channel_State_In_SubS_IO_SR("SubS_IO_SR.Block7", Me)
            Dim t As Type = Me.GetType()
            Dim bt As Type = t.BaseType
            While Not (bt Is Nothing)
                ' The search starts at the direct base type, so this class's own SimCore is
                ' skipped. Every ancestor that exposes an instance property called SimCore, in any
                ' letter case and with any visibility, is set to this same core object.
                Dim p As System.Reflection.PropertyInfo = bt.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                If Not (p Is Nothing) Then
                    p.SetValue(Me, SimCore, Nothing)
                End If
                bt = bt.BaseType
            End While

            ' Each lookup string must equal a port name registered in the core's constructor.
            D11in_State_RIC = SimCore.GetInPorts("D11in_State_RIC")
            D22in_State_VIC = SimCore.GetInPorts("D22in_State_VIC")
            D44in_Con_t_Message_Delay_Time_ON = SimCore.GetInPorts("D44in_Con_t_Message_Delay_Time_ON")
            D4in_Con_Channel_Type = SimCore.GetInPorts("D4in_Con_Channel_Type")
            D55in_Con_t_Message_Delay_Time_OFF = SimCore.GetInPorts("D55in_Con_t_Message_Delay_Time_OFF")
            D6in_Con_tmax_Switching_Period = SimCore.GetInPorts("D6in_Con_tmax_Switching_Period")
            d7out_Detected_Channel_State = SimCore.GetOutPorts("d7out_Detected_Channel_State")

        End If
        Return SimCore
    End Function
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        ' Each call creates a fresh Duration and passes it to SMQueueStep together with the target
        ' time.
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
