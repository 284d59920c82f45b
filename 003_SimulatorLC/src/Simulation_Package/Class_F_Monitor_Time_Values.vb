' Simulates a timing monitor as a two-region state machine inside a MONITOR_TIME_VALUES top state.
' One region times the closure time: it starts when "LC state" becomes "Activated", and on expiry
' it raises an overrun and a failure status chosen by configuration. The other region times a
' deactivation delay: it starts when the "EST EfeS state" input becomes "INITIALISING" and reports
' "Delay Expired" on its output. Each simulation step runs SMQueueStep, which dispatches queued
' messages, advances the two timers and fires any that elapsed, then runs edge-triggered
' transitions in RunChangeEvents. Every state change goes through paired Enter/Exit methods, which
' notify the runtime, record the state in OperatedStates and start or stop timers.
Imports SySimFWK
Imports SMSupport
Imports SimSupport
Imports SimSupport.SimPrimitives


Namespace Simulation_Package
''' <summary>
''' State machine class driven by the SMSupport runtime. It must be initialised with SMGInitialize
''' before the first SMQueueStep, because that call creates the timers and the semaphore that every
''' later step uses.
''' </summary>
<System.ComponentModel.ToolboxItem(False)>
Public Class F_Monitor_Time_Values
Implements SMSupport.SMQueued

''' <summary>
''' Top-level states. NotIn_F_Monitor_Time_Values is the value before start-up, and the first
''' run-to-completion pass moves out of it into MONITOR_TIME_VALUES.
''' </summary>
Enum RtsF_Monitor_Time_Values_States
RtsF_Monitor_Time_Values_States_FALLBACKMODE
RtsF_Monitor_Time_Values_States_MONITOR_TIME_VALUES
RtsF_Monitor_Time_Values_States_TECHNICAL_DISTURBANCE
RtsF_Monitor_Time_Values_States_WAITING_FOR_FINISH_BOOTING
RtsF_Monitor_Time_Values_States_NotIn_F_Monitor_Time_Values
End Enum
''' <summary>
''' Active top-level state, compared by every event handler before it descends into the sub-regions.
''' </summary>
Private RtsCurrent_F_Monitor_Time_Values As RtsF_Monitor_Time_Values_States
''' <summary>
''' States of the closure-time region. NotIn_MONITOR_CLOSURE_TIME is the value while the parent
''' state is not active.
''' </summary>
Enum RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States
RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States_IDLE
RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States_CLOSURE_TIME_IS_RUNNING
RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States_CLOSURE_TIME_EXPIRED
RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States_NotIn_MONITOR_CLOSURE_TIME
End Enum
''' <summary>
''' Active closure-time state. Only the Enter methods and the external attribute setter change it.
''' </summary>
Private RtsCurrent_MONITOR_CLOSURE_TIME As RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States
''' <summary>
''' Countdown started on entry to CLOSURE_TIME_IS_RUNNING and stopped on exit from it. When it
''' elapses, the expiry handler moves the region to CLOSURE_TIME_EXPIRED.
''' </summary>
Private RtsAttCLOSURE_TIME_IS_RUNNING_Timer1 As SMSupport.RtsTimer
''' <summary>
''' States of the deactivation-delay region, which is orthogonal to the closure-time region. Both
''' are active at the same time while the parent is MONITOR_TIME_VALUES.
''' </summary>
Enum RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States
RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_IDLE_1
RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_WAITING_FOR_DELAY
RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_DELAY_REACHED
RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_WAITING
RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_NotIn_PDI_CON_LOSS_DELAY
End Enum
''' <summary>
''' Active deactivation-delay state.
''' </summary>
Private RtsCurrent_PDI_CON_LOSS_DELAY As RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States
''' <summary>
''' Countdown started on entry to WAITING_FOR_DELAY and stopped on exit from it. When it elapses,
''' the expiry handler moves the region to DELAY_REACHED.
''' </summary>
Private RtsAttWAITING_FOR_DELAY_Timer1 As SMSupport.RtsTimer
''' <summary>
''' Semaphore held while initialising and while a timer expiry is processed, so state changes from
''' those paths are serialised.
''' </summary>
Private RtsBusy As SMSupport.RtsSemaphore
''' <summary>
''' Edge-detection pairs. ChgFlgN is True for one pass when condition N has just turned true, and
''' ChgFlgLastN holds the condition's value from the previous pass. The conditions are: 1 LC state
''' "Activated"; 2 and 3 protection state "Idle" or EfeS "FALLBACK_MODE"; 4 and 6 EfeS
''' "OPERATIONAL"; 5 EfeS "OPERATIONAL", "BOOTING" or "NO_OPERATING_VOLTAGE"; 7 EfeS "INITIALISING".
''' </summary>
Private ChgFlgLast6 As Boolean
Private ChgFlg6 As Boolean
Private ChgFlgLast7 As Boolean
Private ChgFlg7 As Boolean
Private ChgFlgLast2 As Boolean
Private ChgFlg2 As Boolean
Private ChgFlgLast1 As Boolean
Private ChgFlg1 As Boolean
Private ChgFlgLast4 As Boolean
Private ChgFlg4 As Boolean
Private ChgFlgLast5 As Boolean
Private ChgFlg5 As Boolean
Private ChgFlgLast3 As Boolean
Private ChgFlg3 As Boolean
Private Const TickDivider As Single = 0.05
''' <summary>
''' Simulation time of the current step. It stays Nothing until the first SMStep, and timers are
''' started with it as their start time.
''' </summary>
Private CurrentTime As SMSupport.Time
''' <summary>
''' "|"-terminated list of state ids entered or exited during the current change-event pass.
''' SenseTrigger blocks any transition out of a state listed here, so one input edge cannot chain
''' through several states.
''' </summary>
Private OperatedStates As String = ""
''' <summary>
''' False until SMQueueStep has run the initial transition into MONITOR_TIME_VALUES.
''' </summary>
Private SMStarted As Boolean
''' <summary>
''' Sender of the message being dispatched, set by the queue's DispatchOne.
''' </summary>
Protected Sender As Object
''' <summary>
''' Message queue returned by GetQueue and drained once per SMQueueStep.
''' </summary>
Private TheQueue As F_Monitor_Time_ValuesSMQueue = New F_Monitor_Time_ValuesSMQueue()

''' <summary>
''' Framework device core that is told the full path name of each state as it is entered.
''' </summary>
Private WithEvents SimCore As SySimFWK.OSimDeviceCore
''' <summary>
''' When False, WAITING never starts the deactivation delay.
''' </summary>
Protected D64in_Con_Use_PDI_Con_Loss_Deactivation_Delay As SySimFWK.OInputPort(Of Boolean)
''' <summary>
''' When False, IDLE never starts the closure-time countdown.
''' </summary>
Protected D63in_Con_Use_Closure_Time As SySimFWK.OInputPort(Of Boolean)
''' <summary>
''' Closure-time duration, read once when CLOSURE_TIME_IS_RUNNING is entered and passed to the
''' timer.
''' </summary>
Protected D54in_Con_tmax_Closure_Time As SySimFWK.OInputPort(Of Integer)
''' <summary>
''' Deactivation-delay duration, read once when WAITING_FOR_DELAY is entered.
''' </summary>
Protected D56in_Con_t_PDI_Con_Loss_Deactivation_Delay As SySimFWK.OInputPort(Of Integer)
''' <summary>
''' Set to "Delay Expired" when the delay timer fires, and to "Delay not Expired" when DELAY_REACHED
''' is left.
''' </summary>
Protected d53out_Time_Expired As SySimFWK.OOutputPort(Of String)
''' <summary>
''' Drives edge 1 ("Activated"). Its value "Isolated" also blocks the WAITING to WAITING_FOR_DELAY
''' transition.
''' </summary>
Protected d1in_Receive_LC_State As SySimFWK.OInputPort(Of String)
''' <summary>
''' Protection state input. Its value "Idle" is one of the two conditions for edges 2 and 3, which
''' end closure timing.
''' </summary>
Protected d3in_LCPF_Protection_State As SySimFWK.OInputPort(Of String)
''' <summary>
''' Chooses which failure texts the two cOp methods write: "non critical failure report" or
''' "critical failure report". Any other value leaves the failure output unchanged.
''' </summary>
Protected D68in_Con_Failure_Status_After_Closure_Time_Overrun As SySimFWK.OInputPort(Of String)
''' <summary>
''' "No Closure time overrun" while in IDLE and "Closure time overrun occurred" in
''' CLOSURE_TIME_EXPIRED.
''' </summary>
Protected d6out_LC_Monitoring_Status As SySimFWK.OOutputPort(Of String)
''' <summary>
''' Failure status written by cOp2 on an overrun and by cOp3 on every entry to IDLE.
''' </summary>
Protected d75out_LC_Failure_Status As SySimFWK.OOutputPort(Of String)
''' <summary>
''' Supplies edges 2 to 7. Its values ("OPERATIONAL", "INITIALISING", "BOOTING",
''' "NO_OPERATING_VOLTAGE", "FALLBACK_MODE") are compared as exact strings.
''' </summary>
Protected d51in_EST_EfeS_State As SySimFWK.OInputPort(Of String)

''' <summary>
''' Called on the timer transition out of CLOSURE_TIME_IS_RUNNING, before CLOSURE_TIME_EXPIRED is
''' entered. It maps the configured report kind to a "present" text. For example, "critical failure
''' report" gives "A critical failure is present".
''' </summary>
Public Sub cOp2_React_On_Closure_Time_Overrun()
        If (D68in_Con_Failure_Status_After_Closure_Time_Overrun.GetLatchedValue = ("non critical failure report")) Then
            d75out_LC_Failure_Status.SetValue("A non critical failure is present")
        ElseIf (D68in_Con_Failure_Status_After_Closure_Time_Overrun.GetLatchedValue = ("critical failure report")) Then
            d75out_LC_Failure_Status.SetValue("A critical failure is present")
        End If
End Sub
''' <summary>
''' Counterpart of cOp2, run on every entry to IDLE, including the initial default entry at
''' start-up. The failure output therefore begins as the "No ... present" text of whichever kind is
''' configured.
''' </summary>
Public Sub cOp3_React_On_No_Closure_Time_Overrun()
        If (D68in_Con_Failure_Status_After_Closure_Time_Overrun.GetLatchedValue = ("non critical failure report")) Then
            d75out_LC_Failure_Status.SetValue("No non critical failure present")
        ElseIf (D68in_Con_Failure_Status_After_Closure_Time_Overrun.GetLatchedValue = ("critical failure report")) Then
            d75out_LC_Failure_Status.SetValue("No critical failure present")
        End If
End Sub

''' <summary>
''' Shared trampolines that SMStep calls with Me when a timer has elapsed. They forward to the
''' instance handler.
''' </summary>
Private Shared Sub RtsCLOSURE_TIME_IS_RUNNING_Timer1_CallBack(ByRef pInstance As F_Monitor_Time_Values)
    pInstance.RtsCLOSURE_TIME_IS_RUNNING_Timer1()
End Sub
Private Shared Sub RtsWAITING_FOR_DELAY_Timer1_CallBack(ByRef pInstance As F_Monitor_Time_Values)
    pInstance.RtsWAITING_FOR_DELAY_Timer1()
End Sub
''' <summary>
''' Tries the transitions in a fixed order (closure region first, then delay region, then the
''' initial transition) and fires at most one per call, returning RetValue True if one fired. With
''' ChangeEventsActive False, SenseTrigger is always False, so only the initial transition out of
''' NotIn can fire. This is why the start-up loop stops after its second call.
''' </summary>
Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
Dim ThisState As String = Nothing
' ThisState is the source state's id, which SenseTrigger looks up in OperatedStates.
If (RtsCurrent_MONITOR_CLOSURE_TIME = RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States.RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States_IDLE) Then
    ThisState = "60cd8525-f413-4f41-b5d4-59f2f6a15cc5"
    ' IDLE to CLOSURE_TIME_IS_RUNNING needs closure-time use enabled and a fresh "Activated" edge.
    ' Entering the target starts the closure timer.
    If (D63in_Con_Use_Closure_Time.GetLatchedValue And SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState)) Then
        RtsExit_IDLE()
        RtsNotify(Me, NotifyEnum.Transition, "02f6a3ed-2f64-4a36-b23f-6fb16ca0a1a9", 0, NullString)
        RtsEnter_CLOSURE_TIME_IS_RUNNING()
        RetValue = 1
        Exit Sub
    End If
End If
' Closure timing is abandoned on edge 2 (protection "Idle" or EfeS "FALLBACK_MODE"). The exit
' stops the timer before IDLE resets the outputs.
If (RtsCurrent_MONITOR_CLOSURE_TIME = RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States.RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States_CLOSURE_TIME_IS_RUNNING) Then
    ThisState = "c40ef257-adfa-474a-9d82-11870af9e75e"
    If (SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState)) Then
        RtsExit_CLOSURE_TIME_IS_RUNNING()
        RtsNotify(Me, NotifyEnum.Transition, "6e04693d-370d-4962-ad8c-73ec47115550", 0, NullString)
        RtsEnter_IDLE()
        RetValue = 1
        Exit Sub
    End If
End If
' After an overrun, edge 3 (same condition as edge 2) returns to IDLE, and the entry to IDLE
' restores the "No ..." outputs.
If (RtsCurrent_MONITOR_CLOSURE_TIME = RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States.RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States_CLOSURE_TIME_EXPIRED) Then
    ThisState = "9b4408dc-31a5-439b-a8bc-e151cb463bd5"
    If (SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState)) Then
        RtsExit_CLOSURE_TIME_EXPIRED()
        RtsNotify(Me, NotifyEnum.Transition, "a15738ea-f592-412f-9618-e084c7178b0a", 0, NullString)
        RtsEnter_IDLE()
        RetValue = 1
        Exit Sub
    End If
End If
' Edge 4 (EfeS becomes "OPERATIONAL") moves the delay region from its initial IDLE_1 to WAITING.
' Nothing in this region returns to IDLE_1.
If (RtsCurrent_PDI_CON_LOSS_DELAY = RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States.RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_IDLE_1) Then
    ThisState = "caa0924e-4316-405b-bf40-febbdeff2e7d"
    If (SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState)) Then
        RtsExit_IDLE_1()
        RtsNotify(Me, NotifyEnum.Transition, "bca1be62-9e83-45e9-af1f-91a213c78538", 0, NullString)
        RtsEnter_WAITING()
        RetValue = 1
        Exit Sub
    End If
End If
' Edge 5 cancels a running delay. The exit stops its timer. Because edge 5 tests an OR of three
' values, a change from "BOOTING" to "OPERATIONAL" keeps the condition true and gives no edge.
If (RtsCurrent_PDI_CON_LOSS_DELAY = RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States.RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_WAITING_FOR_DELAY) Then
    ThisState = "028d98e5-cfe2-4431-b58f-d6e72f92697b"
    If (SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState)) Then
        RtsExit_WAITING_FOR_DELAY()
        RtsNotify(Me, NotifyEnum.Transition, "daa067eb-debd-4099-8430-878f78b17215", 0, NullString)
        RtsEnter_WAITING()
        RetValue = 1
        Exit Sub
    End If
End If
' Edge 6 (EfeS becomes "OPERATIONAL") leaves DELAY_REACHED. The output is reset between the exit
' and the entry to WAITING.
If (RtsCurrent_PDI_CON_LOSS_DELAY = RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States.RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_DELAY_REACHED) Then
    ThisState = "dd80746f-7dd5-49da-ba75-f3c69d9d4b17"
    If (SenseTrigger(ChgFlg6, ChangeEventsActive, ThisState)) Then
        RtsExit_DELAY_REACHED()
        RtsNotify(Me, NotifyEnum.Transition, "0874dcc3-2680-45a7-b171-360637c86f61", 0, NullString)
        d53out_Time_Expired.SetValue("Delay not Expired")
        RtsEnter_WAITING()
        RetValue = 1
        Exit Sub
    End If
End If
' WAITING to WAITING_FOR_DELAY: LC state is not "Isolated", the delay is enabled, and EfeS has
' just become "INITIALISING". The entry starts the delay timer with the configured duration.
If (RtsCurrent_PDI_CON_LOSS_DELAY = RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States.RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_WAITING) Then
    ThisState = "fe4364e8-c6cf-46d5-996c-9d75d68c3272"
    If (d1in_Receive_LC_State.GetLatchedValue() <> ("Isolated") And D64in_Con_Use_PDI_Con_Loss_Deactivation_Delay.GetLatchedValue And SenseTrigger(ChgFlg7, ChangeEventsActive, ThisState)) Then
        RtsExit_WAITING()
        RtsNotify(Me, NotifyEnum.Transition, "f354afa9-fc94-4de2-ada6-0ef1ae477a06", 0, NullString)
        RtsEnter_WAITING_FOR_DELAY()
        RetValue = 1
        Exit Sub
    End If
End If
' Initial transition: the top state is still NotIn, so the pseudo-initial state's enter/leave and
' its transition are reported, and then MONITOR_TIME_VALUES and both region defaults are entered.
If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_NotIn_F_Monitor_Time_Values) Then
    ThisState = "a637c4c0-3f7a-4874-9e9f-3f40b7e33db0"
    RtsNotify(Me, NotifyEnum.EnterState, ThisState, 0, NullString)
    RtsNotify(Me, NotifyEnum.LeaveState, ThisState, 0, NullString)
    RtsNotify(Me, NotifyEnum.Transition, "108c59bd-b3de-45a7-84f9-7333bd56c6d8", 0, NullString)
    RtsDefault_MONITOR_TIME_VALUES()
    RetValue = 1
Else
    ' No transition fired and the machine is already started, so the caller's loop ends.
    RetValue = 0
End If
End Sub
''' <summary>
''' Registers this instance with the runtime, passing the event, get-attribute and set-attribute
''' callbacks, and then puts every region into its NotIn state. No states are entered here; the
''' first SMQueueStep does that.
''' </summary>
Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
            SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
            SimInitialize()
            CurrentTime = Nothing
            RtsNotifySynchronous(Me, NotifyEnum.Initialize, "5d29ff3d-2377-4e29-9604-92ae41fc36f4", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
            ' The semaphore is created and held while the timers are created and the state fields
            ' are set, so a timer path that takes the same lock cannot see a half-initialised
            ' machine.
            SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
            SMSupport.RtsBase.RtsLock(RtsBusy)
            SMSupport.RtsBase.RtsCreateTimer(RtsAttCLOSURE_TIME_IS_RUNNING_Timer1)
            SMSupport.RtsBase.RtsCreateTimer(RtsAttWAITING_FOR_DELAY_Timer1)
            RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_NotIn_F_Monitor_Time_Values
            RtsCurrent_MONITOR_CLOSURE_TIME = RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States.RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States_NotIn_MONITOR_CLOSURE_TIME
            RtsCurrent_PDI_CON_LOSS_DELAY = RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States.RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_NotIn_PDI_CON_LOSS_DELAY
            SMSupport.RtsBase.RtsUnlock(RtsBusy)
End Sub
''' <summary>
''' Removes the instance from the runtime's registry. Timers and state fields are left as they are.
''' </summary>
Public Sub SMGTerminate()
            RtsUnregister(Me)
End Sub
''' <summary>
''' Each Enter method follows the same order: record the id in OperatedStates, notify the runtime,
''' report the state path to SimCore, set the current-state field, and then run any entry action.
''' </summary>
Private Sub RtsEnter_FALLBACKMODE()
    If Not OperatedStates.Contains("5415a742-0f6d-4809-951b-94e482845382|") Then
        OperatedStates = OperatedStates & "5415a742-0f6d-4809-951b-94e482845382|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "5415a742-0f6d-4809-951b-94e482845382", 0, NullString)
    SimCore.EnterState("5415a742-0f6d-4809-951b-94e482845382", "FALLBACKMODE")
    RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_FALLBACKMODE
End Sub
Private Sub RtsEnter_MONITOR_TIME_VALUES()
    If Not OperatedStates.Contains("8f7eac4a-0aa0-4ca3-9348-fb00ce552732|") Then
        OperatedStates = OperatedStates & "8f7eac4a-0aa0-4ca3-9348-fb00ce552732|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "8f7eac4a-0aa0-4ca3-9348-fb00ce552732", 0, NullString)
    SimCore.EnterState("8f7eac4a-0aa0-4ca3-9348-fb00ce552732", "MONITOR_TIME_VALUES")
    RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_MONITOR_TIME_VALUES
End Sub
Private Sub RtsEnter_TECHNICAL_DISTURBANCE()
    If Not OperatedStates.Contains("7052fa1a-b272-4068-b775-85e1797ee229|") Then
        OperatedStates = OperatedStates & "7052fa1a-b272-4068-b775-85e1797ee229|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "7052fa1a-b272-4068-b775-85e1797ee229", 0, NullString)
    SimCore.EnterState("7052fa1a-b272-4068-b775-85e1797ee229", "TECHNICAL_DISTURBANCE")
    RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_TECHNICAL_DISTURBANCE
End Sub
Private Sub RtsEnter_WAITING_FOR_FINISH_BOOTING()
    If Not OperatedStates.Contains("832754ab-48db-40ec-b881-7feb0ad7b473|") Then
        OperatedStates = OperatedStates & "832754ab-48db-40ec-b881-7feb0ad7b473|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "832754ab-48db-40ec-b881-7feb0ad7b473", 0, NullString)
    SimCore.EnterState("832754ab-48db-40ec-b881-7feb0ad7b473", "WAITING_FOR_FINISH_BOOTING")
    RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_WAITING_FOR_FINISH_BOOTING
End Sub
''' <summary>
''' Entry to IDLE reports no overrun and clears the failure status. This runs at start-up and after
''' each cancel or overrun reset.
''' </summary>
Private Sub RtsEnter_IDLE()
    If Not OperatedStates.Contains("60cd8525-f413-4f41-b5d4-59f2f6a15cc5|") Then
        OperatedStates = OperatedStates & "60cd8525-f413-4f41-b5d4-59f2f6a15cc5|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "60cd8525-f413-4f41-b5d4-59f2f6a15cc5", 0, NullString)
    SimCore.EnterState("60cd8525-f413-4f41-b5d4-59f2f6a15cc5", "MONITOR_TIME_VALUES::MONITOR_CLOSURE_TIME::IDLE")
    RtsCurrent_MONITOR_CLOSURE_TIME = RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States.RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States_IDLE
    d6out_LC_Monitoring_Status.SetValue("No Closure time overrun")
    cOp3_React_On_No_Closure_Time_Overrun()
End Sub
''' <summary>
''' The timer is started only after the state field is set. Its start time is CurrentTime, which
''' SMStep has already set, because this entry is reached only from change-event or timer paths.
''' </summary>
Private Sub RtsEnter_CLOSURE_TIME_IS_RUNNING()
    If Not OperatedStates.Contains("c40ef257-adfa-474a-9d82-11870af9e75e|") Then
        OperatedStates = OperatedStates & "c40ef257-adfa-474a-9d82-11870af9e75e|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "c40ef257-adfa-474a-9d82-11870af9e75e", 0, NullString)
    SimCore.EnterState("c40ef257-adfa-474a-9d82-11870af9e75e", "MONITOR_TIME_VALUES::MONITOR_CLOSURE_TIME::CLOSURE_TIME_IS_RUNNING")
    RtsCurrent_MONITOR_CLOSURE_TIME = RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States.RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States_CLOSURE_TIME_IS_RUNNING
    SMSupport.RtsBase.RtsStartTimer(RtsAttCLOSURE_TIME_IS_RUNNING_Timer1, (D54in_Con_tmax_Closure_Time.GetLatchedValue), CurrentTime)
End Sub
''' <summary>
''' Entry to CLOSURE_TIME_EXPIRED. The failure status was already set by cOp2 on the transition into
''' this state.
''' </summary>
Private Sub RtsEnter_CLOSURE_TIME_EXPIRED()
    If Not OperatedStates.Contains("9b4408dc-31a5-439b-a8bc-e151cb463bd5|") Then
        OperatedStates = OperatedStates & "9b4408dc-31a5-439b-a8bc-e151cb463bd5|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "9b4408dc-31a5-439b-a8bc-e151cb463bd5", 0, NullString)
    SimCore.EnterState("9b4408dc-31a5-439b-a8bc-e151cb463bd5", "MONITOR_TIME_VALUES::MONITOR_CLOSURE_TIME::CLOSURE_TIME_EXPIRED")
    RtsCurrent_MONITOR_CLOSURE_TIME = RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States.RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States_CLOSURE_TIME_EXPIRED
    d6out_LC_Monitoring_Status.SetValue("Closure time overrun occurred")
End Sub
''' <summary>
''' Default entry for the delay region. It has no entry action.
''' </summary>
Private Sub RtsEnter_IDLE_1()
    If Not OperatedStates.Contains("caa0924e-4316-405b-bf40-febbdeff2e7d|") Then
        OperatedStates = OperatedStates & "caa0924e-4316-405b-bf40-febbdeff2e7d|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "caa0924e-4316-405b-bf40-febbdeff2e7d", 0, NullString)
    SimCore.EnterState("caa0924e-4316-405b-bf40-febbdeff2e7d", "MONITOR_TIME_VALUES::PDI_CON_LOSS_DELAY::IDLE")
    RtsCurrent_PDI_CON_LOSS_DELAY = RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States.RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_IDLE_1
End Sub
''' <summary>
''' Starts the delay countdown with the configured duration, read at this moment. A later change to
''' the input does not affect a countdown already running.
''' </summary>
Private Sub RtsEnter_WAITING_FOR_DELAY()
    If Not OperatedStates.Contains("028d98e5-cfe2-4431-b58f-d6e72f92697b|") Then
        OperatedStates = OperatedStates & "028d98e5-cfe2-4431-b58f-d6e72f92697b|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "028d98e5-cfe2-4431-b58f-d6e72f92697b", 0, NullString)
    SimCore.EnterState("028d98e5-cfe2-4431-b58f-d6e72f92697b", "MONITOR_TIME_VALUES::PDI_CON_LOSS_DELAY::WAITING_FOR_DELAY")
    RtsCurrent_PDI_CON_LOSS_DELAY = RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States.RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_WAITING_FOR_DELAY
    SMSupport.RtsBase.RtsStartTimer(RtsAttWAITING_FOR_DELAY_Timer1, (D56in_Con_t_PDI_Con_Loss_Deactivation_Delay.GetLatchedValue), CurrentTime)
End Sub
''' <summary>
''' DELAY_REACHED has no entry action of its own; the timer transition wrote "Delay Expired" before
''' entering it.
''' </summary>
Private Sub RtsEnter_DELAY_REACHED()
    If Not OperatedStates.Contains("dd80746f-7dd5-49da-ba75-f3c69d9d4b17|") Then
        OperatedStates = OperatedStates & "dd80746f-7dd5-49da-ba75-f3c69d9d4b17|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "dd80746f-7dd5-49da-ba75-f3c69d9d4b17", 0, NullString)
    SimCore.EnterState("dd80746f-7dd5-49da-ba75-f3c69d9d4b17", "MONITOR_TIME_VALUES::PDI_CON_LOSS_DELAY::DELAY_REACHED")
    RtsCurrent_PDI_CON_LOSS_DELAY = RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States.RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_DELAY_REACHED
End Sub
''' <summary>
''' Common target of three delay-region transitions. It has no entry action.
''' </summary>
Private Sub RtsEnter_WAITING()
    If Not OperatedStates.Contains("fe4364e8-c6cf-46d5-996c-9d75d68c3272|") Then
        OperatedStates = OperatedStates & "fe4364e8-c6cf-46d5-996c-9d75d68c3272|"
    End If
    RtsNotify(Me, NotifyEnum.EnterState, "fe4364e8-c6cf-46d5-996c-9d75d68c3272", 0, NullString)
    SimCore.EnterState("fe4364e8-c6cf-46d5-996c-9d75d68c3272", "MONITOR_TIME_VALUES::PDI_CON_LOSS_DELAY::WAITING")
    RtsCurrent_PDI_CON_LOSS_DELAY = RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States.RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_WAITING
End Sub
''' <summary>
''' Each Exit method does something only if its state is the current one, so calling it for an
''' inactive state is harmless. It does not change the current-state field; the next Enter or
''' RtsExitSSOf_MONITOR_TIME_VALUES does that.
''' </summary>
Private Sub RtsExit_FALLBACKMODE()
    If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_FALLBACKMODE) Then
        RtsNotify(Me, NotifyEnum.LeaveState, "5415a742-0f6d-4809-951b-94e482845382", 0, NullString)
        RtsExitSSOf_FALLBACKMODE()
    End If
End Sub
Private Sub RtsExit_MONITOR_TIME_VALUES()
    If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_MONITOR_TIME_VALUES) Then
        RtsNotify(Me, NotifyEnum.LeaveState, "8f7eac4a-0aa0-4ca3-9348-fb00ce552732", 0, NullString)
        RtsExitSSOf_MONITOR_TIME_VALUES()
    End If
End Sub
Private Sub RtsExit_TECHNICAL_DISTURBANCE()
    If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_TECHNICAL_DISTURBANCE) Then
        RtsNotify(Me, NotifyEnum.LeaveState, "7052fa1a-b272-4068-b775-85e1797ee229", 0, NullString)
        RtsExitSSOf_TECHNICAL_DISTURBANCE()
    End If
End Sub
Private Sub RtsExit_WAITING_FOR_FINISH_BOOTING()
    If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_WAITING_FOR_FINISH_BOOTING) Then
        RtsNotify(Me, NotifyEnum.LeaveState, "832754ab-48db-40ec-b881-7feb0ad7b473", 0, NullString)
        RtsExitSSOf_WAITING_FOR_FINISH_BOOTING()
    End If
End Sub
Private Sub RtsExit_IDLE()
    If (RtsCurrent_MONITOR_CLOSURE_TIME = RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States.RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States_IDLE) Then
        RtsNotify(Me, NotifyEnum.LeaveState, "60cd8525-f413-4f41-b5d4-59f2f6a15cc5", 0, NullString)
        RtsExitSSOf_IDLE()
    End If
End Sub
''' <summary>
''' Leaving CLOSURE_TIME_IS_RUNNING by any route, cancel or expiry, stops the timer, so a stale
''' expiry cannot reach a later state.
''' </summary>
Private Sub RtsExit_CLOSURE_TIME_IS_RUNNING()
    If (RtsCurrent_MONITOR_CLOSURE_TIME = RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States.RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States_CLOSURE_TIME_IS_RUNNING) Then
        RtsNotify(Me, NotifyEnum.LeaveState, "c40ef257-adfa-474a-9d82-11870af9e75e", 0, NullString)
        RtsExitSSOf_CLOSURE_TIME_IS_RUNNING()
        SMSupport.RtsBase.RtsStopTimer(RtsAttCLOSURE_TIME_IS_RUNNING_Timer1)
    End If
End Sub
Private Sub RtsExit_CLOSURE_TIME_EXPIRED()
    If (RtsCurrent_MONITOR_CLOSURE_TIME = RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States.RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States_CLOSURE_TIME_EXPIRED) Then
        RtsNotify(Me, NotifyEnum.LeaveState, "9b4408dc-31a5-439b-a8bc-e151cb463bd5", 0, NullString)
        RtsExitSSOf_CLOSURE_TIME_EXPIRED()
    End If
End Sub
Private Sub RtsExit_IDLE_1()
    If (RtsCurrent_PDI_CON_LOSS_DELAY = RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States.RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_IDLE_1) Then
        RtsNotify(Me, NotifyEnum.LeaveState, "caa0924e-4316-405b-bf40-febbdeff2e7d", 0, NullString)
        RtsExitSSOf_IDLE_1()
    End If
End Sub
''' <summary>
''' Leaving WAITING_FOR_DELAY always stops the delay timer, for the same reason.
''' </summary>
Private Sub RtsExit_WAITING_FOR_DELAY()
    If (RtsCurrent_PDI_CON_LOSS_DELAY = RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States.RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_WAITING_FOR_DELAY) Then
        RtsNotify(Me, NotifyEnum.LeaveState, "028d98e5-cfe2-4431-b58f-d6e72f92697b", 0, NullString)
        RtsExitSSOf_WAITING_FOR_DELAY()
        SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_FOR_DELAY_Timer1)
    End If
End Sub
Private Sub RtsExit_DELAY_REACHED()
    If (RtsCurrent_PDI_CON_LOSS_DELAY = RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States.RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_DELAY_REACHED) Then
        RtsNotify(Me, NotifyEnum.LeaveState, "dd80746f-7dd5-49da-ba75-f3c69d9d4b17", 0, NullString)
        RtsExitSSOf_DELAY_REACHED()
    End If
End Sub
Private Sub RtsExit_WAITING()
    If (RtsCurrent_PDI_CON_LOSS_DELAY = RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States.RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_WAITING) Then
        RtsNotify(Me, NotifyEnum.LeaveState, "fe4364e8-c6cf-46d5-996c-9d75d68c3272", 0, NullString)
        RtsExitSSOf_WAITING()
    End If
End Sub
''' <summary>
''' Reports the region's pseudo-initial state and its default transition, then enters IDLE with its
''' entry actions.
''' </summary>
Private Sub RtsDefault_MONITOR_CLOSURE_TIME()
    RtsNotify(Me, NotifyEnum.EnterState, "e7c9c74b-ccc8-4aee-8068-6ed034c65079", 0, NullString)
    RtsNotify(Me, NotifyEnum.LeaveState, "e7c9c74b-ccc8-4aee-8068-6ed034c65079", 0, NullString)
    RtsNotify(Me, NotifyEnum.Transition, "0e7db537-aabb-4bd5-bf8f-f5165d902e4e", 0, NullString)
    RtsEnter_IDLE()
End Sub
''' <summary>
''' The parent is entered before its regions: first the closure region, then the delay region. This
''' order decides which entry notifications and outputs come first.
''' </summary>
Private Sub RtsDefault_MONITOR_TIME_VALUES()
    RtsEnter_MONITOR_TIME_VALUES()
    RtsDefault_MONITOR_CLOSURE_TIME()
    RtsDefault_PDI_CON_LOSS_DELAY()
End Sub
''' <summary>
''' Default transition of the delay region into IDLE_1.
''' </summary>
Private Sub RtsDefault_PDI_CON_LOSS_DELAY()
    RtsNotify(Me, NotifyEnum.EnterState, "8d3ee5b9-bb05-4c6b-a885-e0b491604086", 0, NullString)
    RtsNotify(Me, NotifyEnum.LeaveState, "8d3ee5b9-bb05-4c6b-a885-e0b491604086", 0, NullString)
    RtsNotify(Me, NotifyEnum.Transition, "cfc26d2b-4f21-484f-af42-cefc84d37cba", 0, NullString)
    RtsEnter_IDLE_1()
End Sub
Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_Monitor_Time_Values)
End Sub
''' <summary>
''' Answers runtime attribute queries by name. State fields are converted to text through
''' TypeConverterBase, and ConvRes carries the converter's status back. The "$" names return fixed
''' identifiers; they do not call the converter, so RetValue stays 0 for them.
''' </summary>
Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Monitor_Time_Values)
    Dim ConvRes As Integer
    ConvRes = 0
        If (Name = "RtsCurrent_F_Monitor_Time_Values") Then
            ConvRes = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_F_Monitor_Time_Values), "RtsF_Monitor_Time_Values_States")
        End If
        If (Name = "RtsCurrent_MONITOR_CLOSURE_TIME") Then
            ConvRes = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_MONITOR_CLOSURE_TIME), "RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States")
        End If
        If (Name = "RtsCurrent_PDI_CON_LOSS_DELAY") Then
            ConvRes = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_PDI_CON_LOSS_DELAY), "RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States")
        End If
        If (Name = "RtsBusy") Then
            ConvRes = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If (Name = "RtsCurrent_F_Monitor_Time_Values") Then
            ConvRes = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_F_Monitor_Time_Values), "RtsF_Monitor_Time_Values_States")
        End If
        If (Name = "RtsCurrent_MONITOR_CLOSURE_TIME") Then
            ConvRes = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_MONITOR_CLOSURE_TIME), "RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States")
        End If
        If (Name = "RtsCurrent_PDI_CON_LOSS_DELAY") Then
            ConvRes = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_PDI_CON_LOSS_DELAY), "RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States")
        End If
        If (Name = "RtsBusy") Then
            ConvRes = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        ' Same class id as the one passed to RtsNotifySynchronous in SMGInitialize.
        If (Name = "$ClassID") Then
            Value = "5d29ff3d-2377-4e29-9604-92ae41fc36f4"
        End If
        ' Same model id as the one set by SimSetModelId in SMGInitialize.
        If (Name = "$Model") Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If
        ' The list starts with the count "8", followed by each attribute name with a "|" before
        ' it.
        If (Name = "$AttributeNames") Then
            Value = "8"
            Value = Value & "|RtsCurrent_F_Monitor_Time_Values"
            Value = Value & "|RtsCurrent_MONITOR_CLOSURE_TIME"
            Value = Value & "|RtsCurrent_PDI_CON_LOSS_DELAY"
            Value = Value & "|RtsBusy"
            Value = Value & "|RtsCurrent_F_Monitor_Time_Values"
            Value = Value & "|RtsCurrent_MONITOR_CLOSURE_TIME"
            Value = Value & "|RtsCurrent_PDI_CON_LOSS_DELAY"
            Value = Value & "|RtsBusy"
        End If
        RetValue = ConvRes
    End Sub
''' <summary>
''' Lets the runtime overwrite state fields from text. The value is boxed so the converter can
''' replace it, and then cast back. This writes the field directly, so no Enter or Exit actions run,
''' and no timers or outputs change.
''' </summary>
Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Monitor_Time_Values)
    Dim ConvRes As Integer
    ConvRes = 0
        If (Name = "RtsCurrent_F_Monitor_Time_Values") Then
            Dim LOCAL_RtsCurrent_F_Monitor_Time_Values As Object = (pInstance.RtsCurrent_F_Monitor_Time_Values)
            ConvRes = SMSupport.TypeConverterBase.ConvertFromString(LOCAL_RtsCurrent_F_Monitor_Time_Values, Value, "RtsF_Monitor_Time_Values_States", GetType(RtsF_Monitor_Time_Values_States))
            pInstance.RtsCurrent_F_Monitor_Time_Values = CInt(LOCAL_RtsCurrent_F_Monitor_Time_Values)
        End If
        If (Name = "RtsCurrent_MONITOR_CLOSURE_TIME") Then
            Dim LOCAL_RtsCurrent_MONITOR_CLOSURE_TIME As Object = (pInstance.RtsCurrent_MONITOR_CLOSURE_TIME)
            ConvRes = SMSupport.TypeConverterBase.ConvertFromString(LOCAL_RtsCurrent_MONITOR_CLOSURE_TIME, Value, "RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States", GetType(RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States))
            pInstance.RtsCurrent_MONITOR_CLOSURE_TIME = CInt(LOCAL_RtsCurrent_MONITOR_CLOSURE_TIME)
        End If
        If (Name = "RtsCurrent_PDI_CON_LOSS_DELAY") Then
            Dim LOCAL_RtsCurrent_PDI_CON_LOSS_DELAY As Object = (pInstance.RtsCurrent_PDI_CON_LOSS_DELAY)
            ConvRes = SMSupport.TypeConverterBase.ConvertFromString(LOCAL_RtsCurrent_PDI_CON_LOSS_DELAY, Value, "RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States", GetType(RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States))
            pInstance.RtsCurrent_PDI_CON_LOSS_DELAY = CInt(LOCAL_RtsCurrent_PDI_CON_LOSS_DELAY)
        End If
        If (Name = "RtsBusy") Then
            Dim LOCAL_RtsBusy As Object = (pInstance.RtsBusy)
            ConvRes = SMSupport.TypeConverterBase.ConvertFromString(LOCAL_RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
            pInstance.RtsBusy = CType(LOCAL_RtsBusy, SMSupport.RtsSemaphore)
        End If
        RetValue = ConvRes
    End Sub
''' <summary>
''' Handles expiry of the closure timer. The timer is stopped, the lock is taken, and the event is
''' dispatched down the state hierarchy. Then pending transitions run until none fires. Setting
''' _Success to True makes the loop run at least once, whatever the dispatch returned.
''' </summary>
Private Sub RtsCLOSURE_TIME_IS_RUNNING_Timer1()
    SMSupport.RtsBase.RtsStopTimer(RtsAttCLOSURE_TIME_IS_RUNNING_Timer1)
    Dim _Success As Boolean = False
    SMSupport.RtsBase.RtsLock(RtsBusy)
    RtsCLOSURE_TIME_IS_RUNNING_Timer1_In_F_Monitor_Time_Values(_Success)
    _Success = True
    Do While _Success
        RtsRunToCompletion(_Success)
    Loop
    SMSupport.RtsBase.RtsUnlock(RtsBusy)
End Sub
''' <summary>
''' Same expiry sequence for the delay timer.
''' </summary>
Private Sub RtsWAITING_FOR_DELAY_Timer1()
    SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_FOR_DELAY_Timer1)
    Dim _Success As Boolean = False
    SMSupport.RtsBase.RtsLock(RtsBusy)
    RtsWAITING_FOR_DELAY_Timer1_In_F_Monitor_Time_Values(_Success)
    _Success = True
    Do While _Success
        RtsRunToCompletion(_Success)
    Loop
    SMSupport.RtsBase.RtsUnlock(RtsBusy)
End Sub
''' <summary>
''' The expiry counts only while the top state is MONITOR_TIME_VALUES. Otherwise it is dropped with
''' RetValue False.
''' </summary>
Private Sub RtsCLOSURE_TIME_IS_RUNNING_Timer1_In_F_Monitor_Time_Values(ByRef RetValue As Boolean)
    If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_MONITOR_TIME_VALUES) Then
        RtsCLOSURE_TIME_IS_RUNNING_Timer1_In_MONITOR_TIME_VALUES(RetValue)
        If (RetValue) Then
            RetValue = 1
            Exit Sub
        End If
    End If
    RetValue = 0
End Sub
''' <summary>
''' RetValue arrives from the caller and is ORed with the region result, so either one marks the
''' event as used.
''' </summary>
Private Sub RtsCLOSURE_TIME_IS_RUNNING_Timer1_In_MONITOR_TIME_VALUES(ByRef RetValue As Boolean)
    Dim RetVal2 As Boolean = False
    RtsCLOSURE_TIME_IS_RUNNING_Timer1_In_MONITOR_CLOSURE_TIME(RetVal2)
    RetValue = RetValue Or RetVal2
    If (RetValue) Then
        Exit Sub
    End If
    RetValue = 0
End Sub
''' <summary>
''' The expiry acts only if the region is still in CLOSURE_TIME_IS_RUNNING. The exit stops the
''' timer, cOp2 sets the failure status, and then the expired state is entered.
''' </summary>
Private Sub RtsCLOSURE_TIME_IS_RUNNING_Timer1_In_MONITOR_CLOSURE_TIME(ByRef RetValue As Boolean)
    If (RtsCurrent_MONITOR_CLOSURE_TIME = RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States.RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States_CLOSURE_TIME_IS_RUNNING) Then
        RtsExit_CLOSURE_TIME_IS_RUNNING()
        RtsNotify(Me, NotifyEnum.Transition, "68c0138f-6961-4bdf-8c3a-ccf444ae7ca8", 0, NullString)
        cOp2_React_On_Closure_Time_Overrun()
        RtsEnter_CLOSURE_TIME_EXPIRED()
        RetValue = 1
    Else
        RetValue = 0
    End If
End Sub
''' <summary>
''' Same top-state check for the delay timer's event.
''' </summary>
Private Sub RtsWAITING_FOR_DELAY_Timer1_In_F_Monitor_Time_Values(ByRef RetValue As Boolean)
    If (RtsCurrent_F_Monitor_Time_Values = RtsF_Monitor_Time_Values_States.RtsF_Monitor_Time_Values_States_MONITOR_TIME_VALUES) Then
        RtsWAITING_FOR_DELAY_Timer1_In_MONITOR_TIME_VALUES(RetValue)
        If (RetValue) Then
            RetValue = 1
            Exit Sub
        End If
    End If
    RetValue = 0
End Sub
''' <summary>
''' Forwards the delay timer event to the delay region and merges its result.
''' </summary>
Private Sub RtsWAITING_FOR_DELAY_Timer1_In_MONITOR_TIME_VALUES(ByRef RetValue As Boolean)
    Dim RetVal2 As Boolean = False
    RtsWAITING_FOR_DELAY_Timer1_In_PDI_CON_LOSS_DELAY(RetVal2)
    RetValue = RetValue Or RetVal2
    If (RetValue) Then
        Exit Sub
    End If
    RetValue = 0
End Sub
''' <summary>
''' The delay expiry acts only in WAITING_FOR_DELAY. The output is written between the exit and the
''' entry to DELAY_REACHED.
''' </summary>
Private Sub RtsWAITING_FOR_DELAY_Timer1_In_PDI_CON_LOSS_DELAY(ByRef RetValue As Boolean)
    If (RtsCurrent_PDI_CON_LOSS_DELAY = RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States.RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_WAITING_FOR_DELAY) Then
        RtsExit_WAITING_FOR_DELAY()
        RtsNotify(Me, NotifyEnum.Transition, "645a37c4-efca-48a4-9b5e-44d3bede9aca", 0, NullString)
        d53out_Time_Expired.SetValue("Delay Expired")
        RtsEnter_DELAY_REACHED()
        RetValue = 1
    Else
        RetValue = 0
    End If
End Sub
''' <summary>
''' Each ExitSSOf method marks its state as touched in this pass. Only the MONITOR_TIME_VALUES
''' version also has sub-states to leave.
''' </summary>
Private Sub RtsExitSSOf_FALLBACKMODE()
    If Not OperatedStates.Contains("5415a742-0f6d-4809-951b-94e482845382|") Then
        OperatedStates = OperatedStates & "5415a742-0f6d-4809-951b-94e482845382|"
    End If
End Sub
''' <summary>
''' Leaves the active sub-state of each region, stopping its timer if it has one, and then marks
''' both regions NotIn. This keeps the parent's exit consistent with its regions.
''' </summary>
Private Sub RtsExitSSOf_MONITOR_TIME_VALUES()
    If Not OperatedStates.Contains("8f7eac4a-0aa0-4ca3-9348-fb00ce552732|") Then
        OperatedStates = OperatedStates & "8f7eac4a-0aa0-4ca3-9348-fb00ce552732|"
    End If
        Select Case RtsCurrent_MONITOR_CLOSURE_TIME
            Case RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States.RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States_IDLE
                RtsExit_IDLE()
            Case RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States.RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States_CLOSURE_TIME_IS_RUNNING
                RtsExit_CLOSURE_TIME_IS_RUNNING()
            Case RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States.RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States_CLOSURE_TIME_EXPIRED
                RtsExit_CLOSURE_TIME_EXPIRED()
        End Select
    RtsCurrent_MONITOR_CLOSURE_TIME = RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States.RtsF_Monitor_Time_ValuesMONITOR_CLOSURE_TIME_States_NotIn_MONITOR_CLOSURE_TIME
        Select Case RtsCurrent_PDI_CON_LOSS_DELAY
            Case RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States.RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_IDLE_1
                RtsExit_IDLE_1()
            Case RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States.RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_WAITING_FOR_DELAY
                RtsExit_WAITING_FOR_DELAY()
            Case RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States.RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_DELAY_REACHED
                RtsExit_DELAY_REACHED()
            Case RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States.RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_WAITING
                RtsExit_WAITING()
        End Select
    RtsCurrent_PDI_CON_LOSS_DELAY = RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States.RtsF_Monitor_Time_ValuesPDI_CON_LOSS_DELAY_States_NotIn_PDI_CON_LOSS_DELAY
End Sub
Private Sub RtsExitSSOf_TECHNICAL_DISTURBANCE()
    If Not OperatedStates.Contains("7052fa1a-b272-4068-b775-85e1797ee229|") Then
        OperatedStates = OperatedStates & "7052fa1a-b272-4068-b775-85e1797ee229|"
    End If
End Sub
Private Sub RtsExitSSOf_WAITING_FOR_FINISH_BOOTING()
    If Not OperatedStates.Contains("832754ab-48db-40ec-b881-7feb0ad7b473|") Then
        OperatedStates = OperatedStates & "832754ab-48db-40ec-b881-7feb0ad7b473|"
    End If
End Sub
Private Sub RtsExitSSOf_IDLE()
    If Not OperatedStates.Contains("60cd8525-f413-4f41-b5d4-59f2f6a15cc5|") Then
        OperatedStates = OperatedStates & "60cd8525-f413-4f41-b5d4-59f2f6a15cc5|"
    End If
End Sub
Private Sub RtsExitSSOf_CLOSURE_TIME_IS_RUNNING()
    If Not OperatedStates.Contains("c40ef257-adfa-474a-9d82-11870af9e75e|") Then
        OperatedStates = OperatedStates & "c40ef257-adfa-474a-9d82-11870af9e75e|"
    End If
End Sub
Private Sub RtsExitSSOf_CLOSURE_TIME_EXPIRED()
    If Not OperatedStates.Contains("9b4408dc-31a5-439b-a8bc-e151cb463bd5|") Then
        OperatedStates = OperatedStates & "9b4408dc-31a5-439b-a8bc-e151cb463bd5|"
    End If
End Sub
Private Sub RtsExitSSOf_IDLE_1()
    If Not OperatedStates.Contains("caa0924e-4316-405b-bf40-febbdeff2e7d|") Then
        OperatedStates = OperatedStates & "caa0924e-4316-405b-bf40-febbdeff2e7d|"
    End If
End Sub
Private Sub RtsExitSSOf_WAITING_FOR_DELAY()
    If Not OperatedStates.Contains("028d98e5-cfe2-4431-b58f-d6e72f92697b|") Then
        OperatedStates = OperatedStates & "028d98e5-cfe2-4431-b58f-d6e72f92697b|"
    End If
End Sub
Private Sub RtsExitSSOf_DELAY_REACHED()
    If Not OperatedStates.Contains("dd80746f-7dd5-49da-ba75-f3c69d9d4b17|") Then
        OperatedStates = OperatedStates & "dd80746f-7dd5-49da-ba75-f3c69d9d4b17|"
    End If
End Sub
Private Sub RtsExitSSOf_WAITING()
    If Not OperatedStates.Contains("fe4364e8-c6cf-46d5-996c-9d75d68c3272|") Then
        OperatedStates = OperatedStates & "fe4364e8-c6cf-46d5-996c-9d75d68c3272|"
    End If
End Sub
''' <summary>
''' Advances both timers to the new time and fires each one that has elapsed. It returns in TTL the
''' time until the next timer is due, capped at 10000. For example, if the closure timer has 3.5
''' left and the delay timer is idle, TTL is 3.5, provided TimeToLive of an idle timer is not below
''' that.
''' </summary>
Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        Dim RetTTL As SMSupport.Duration
        RetTTL = 10000.0
        CurrentTime = NewCurrentTime
        ' Both timers are stepped before either is checked, so an expiry handler that starts a
        ' timer does not have that timer stepped again in the same call.
        RtsAttCLOSURE_TIME_IS_RUNNING_Timer1.TStep(CurrentTime)
        RtsAttWAITING_FOR_DELAY_Timer1.TStep(CurrentTime)
        ' The timer is stopped before the callback so HasElapsed does not report it again on the
        ' next step. The handler also stops it.
        If (RtsAttCLOSURE_TIME_IS_RUNNING_Timer1.HasElapsed()) Then
            RtsAttCLOSURE_TIME_IS_RUNNING_Timer1.TStop()
            RtsCLOSURE_TIME_IS_RUNNING_Timer1_CallBack(Me)
        End If
        If (RtsAttWAITING_FOR_DELAY_Timer1.HasElapsed()) Then
            RtsAttWAITING_FOR_DELAY_Timer1.TStop()
            RtsWAITING_FOR_DELAY_Timer1_CallBack(Me)
        End If
        ' The lowest remaining time of the two timers bounds how long the scheduler may wait
        ' before the next step.
        RetTTL = SMSupport.Duration.MinOf(RetTTL, RtsAttCLOSURE_TIME_IS_RUNNING_Timer1.TimeToLive())
        RetTTL = SMSupport.Duration.MinOf(RetTTL, RtsAttWAITING_FOR_DELAY_Timer1.TimeToLive())
        TTL = RetTTL
End Sub
''' <summary>
''' One simulation step. On the first call it enters the initial states. Then it drains queued
''' messages, advances the timers, and finally evaluates input edges. Because timers run first, an
''' overrun that expires in the same step as an edge 3 passes through CLOSURE_TIME_EXPIRED and is
''' then reset to IDLE.
''' </summary>
Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        ' The loop fires the initial transition on its first call and stops on the second, when
        ' nothing more can fire without change events.
        If (Not SMStarted) Then
            Dim _Success As Boolean = True
            Do While (_Success)
                RtsRunToCompletion(_Success)
            Loop
            SMStarted = True
        End If
        ' Handles the messages already queued when the step begins. Messages added during dispatch
        ' wait for the next step.
        GetQueue().DispatchAllExisting(CType(Me, SMSupport.SMQueued))
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
End Sub
''' <summary>
''' Works out which input conditions rose since the last pass, then runs transitions that only fire
''' on those edges. It then repeats for each further sub-step that DecrementInPorts reports. At the
''' end, every edge flag is cleared.
''' </summary>
Public Sub RunChangeEvents()
    Dim _Success As Boolean = False

    ' Each condition is computed once and passed through EvalTrigger. For example, if EfeS was
    ' "BOOTING" and is now "OPERATIONAL", ChgTmp6 is True and ChgFlgLast6 is False, so ChgFlg6
    ' becomes True.
    Dim ChgTmp6 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue = ("OPERATIONAL"))
    ChgFlg6 = EvalTrigger(ChgTmp6, ChgFlgLast6)
    Dim ChgTmp7 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue = ("INITIALISING"))
    ChgFlg7 = EvalTrigger(ChgTmp7, ChgFlgLast7)
    ' Conditions 2 and 3 are the same expression but have separate flags. One serves
    ' CLOSURE_TIME_IS_RUNNING and the other serves CLOSURE_TIME_EXPIRED.
    Dim ChgTmp2 As Boolean = (d3in_LCPF_Protection_State.GetLatchedValue = ("Idle") Or d51in_EST_EfeS_State.GetLatchedValue = ("FALLBACK_MODE"))
    ChgFlg2 = EvalTrigger(ChgTmp2, ChgFlgLast2)
    Dim ChgTmp1 As Boolean = (d1in_Receive_LC_State.GetLatchedValue = ("Activated"))
    ChgFlg1 = EvalTrigger(ChgTmp1, ChgFlgLast1)
    Dim ChgTmp4 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue = ("OPERATIONAL"))
    ChgFlg4 = EvalTrigger(ChgTmp4, ChgFlgLast4)
    ' Condition 5 is an OR of three EfeS values, so changing between any two of them gives no
    ' rising edge.
    Dim ChgTmp5 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue = ("OPERATIONAL") Or d51in_EST_EfeS_State.GetLatchedValue = ("BOOTING") Or d51in_EST_EfeS_State.GetLatchedValue = ("NO_OPERATING_VOLTAGE"))
    ChgFlg5 = EvalTrigger(ChgTmp5, ChgFlgLast5)
    Dim ChgTmp3 As Boolean = (d3in_LCPF_Protection_State.GetLatchedValue = ("Idle") Or d51in_EST_EfeS_State.GetLatchedValue = ("FALLBACK_MODE"))
    ChgFlg3 = EvalTrigger(ChgTmp3, ChgFlgLast3)

    ' The touched-state list is cleared once per pass. It is not cleared between the seven calls
    ' below, so a state entered by one call cannot fire again in a later call of the same pass.
    OperatedStates = ""
    ' Each call fires at most one transition. Seven calls give each of the seven edge-guarded
    ' transitions a chance to fire in this pass.
    RtsRunToCompletion(_Success, True)
    RtsRunToCompletion(_Success, True)
    RtsRunToCompletion(_Success, True)
    RtsRunToCompletion(_Success, True)
    RtsRunToCompletion(_Success, True)
    RtsRunToCompletion(_Success, True)
    RtsRunToCompletion(_Success, True)

    ' The last-value memory is updated only after the transitions have run, so this pass still
    ' sees the edges.
    ChgFlgLast6 = ChgTmp6
    ChgFlgLast7 = ChgTmp7
    ChgFlgLast2 = ChgTmp2
    ChgFlgLast1 = ChgTmp1
    ChgFlgLast4 = ChgTmp4
    ChgFlgLast5 = ChgTmp5
    ChgFlgLast3 = ChgTmp3

    ' Runs again while any input port's Decrement reports True. Each round reads every condition
    ' twice: once with the ports masked and once unmasked.
    Do While (DecrementInPorts())
        ' The masked reads are stored as MaskChgTmp values and the unmasked reads as SampleChgTmp
        ' values. Their difference decides which edges are replayed.
        MaskInPorts(True)

        Dim MaskChgTmp6 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = ("OPERATIONAL"))
        Dim MaskChgTmp7 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = ("INITIALISING"))
        Dim MaskChgTmp2 As Boolean = (d3in_LCPF_Protection_State.GetLatchedValue() = ("Idle") Or d51in_EST_EfeS_State.GetLatchedValue() = ("FALLBACK_MODE"))
        Dim MaskChgTmp1 As Boolean = (d1in_Receive_LC_State.GetLatchedValue() = ("Activated"))
        Dim MaskChgTmp4 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = ("OPERATIONAL"))
        Dim MaskChgTmp5 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = ("OPERATIONAL") Or d51in_EST_EfeS_State.GetLatchedValue() = ("BOOTING") Or d51in_EST_EfeS_State.GetLatchedValue() = ("NO_OPERATING_VOLTAGE"))
        Dim MaskChgTmp3 As Boolean = (d3in_LCPF_Protection_State.GetLatchedValue() = ("Idle") Or d51in_EST_EfeS_State.GetLatchedValue() = ("FALLBACK_MODE"))
        MaskInPorts(False)

        Dim SampleChgTmp6 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = ("OPERATIONAL"))
        Dim SampleChgTmp7 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = ("INITIALISING"))
        Dim SampleChgTmp2 As Boolean = (d3in_LCPF_Protection_State.GetLatchedValue() = ("Idle") Or d51in_EST_EfeS_State.GetLatchedValue() = ("FALLBACK_MODE"))
        Dim SampleChgTmp1 As Boolean = (d1in_Receive_LC_State.GetLatchedValue() = ("Activated"))
        Dim SampleChgTmp4 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = ("OPERATIONAL"))
        Dim SampleChgTmp5 As Boolean = (d51in_EST_EfeS_State.GetLatchedValue() = ("OPERATIONAL") Or d51in_EST_EfeS_State.GetLatchedValue() = ("BOOTING") Or d51in_EST_EfeS_State.GetLatchedValue() = ("NO_OPERATING_VOLTAGE"))
        Dim SampleChgTmp3 As Boolean = (d3in_LCPF_Protection_State.GetLatchedValue() = ("Idle") Or d51in_EST_EfeS_State.GetLatchedValue() = ("FALLBACK_MODE"))
        ' The edge flags are saved first because each replay below overwrites all seven flags.
        Dim SavedChgFlg6 As Boolean = ChgFlg6
        Dim SavedChgFlg7 As Boolean = ChgFlg7
        Dim SavedChgFlg2 As Boolean = ChgFlg2
        Dim SavedChgFlg1 As Boolean = ChgFlg1
        Dim SavedChgFlg4 As Boolean = ChgFlg4
        Dim SavedChgFlg5 As Boolean = ChgFlg5
        Dim SavedChgFlg3 As Boolean = ChgFlg3
        ' An edge is replayed on its own if it was set, its condition holds on the unmasked read,
        ' and it does not hold on the masked read. All other flags are forced False, and
        ' OperatedStates is cleared so the replay can fire from any state.
        If (SavedChgFlg6 And SampleChgTmp6 And Not MaskChgTmp6) Then
            ChgFlg6 = True
            ChgFlg7 = False
            ChgFlg2 = False
            ChgFlg1 = False
            ChgFlg4 = False
            ChgFlg5 = False
            ChgFlg3 = False
            OperatedStates = ""
            RtsRunToCompletion(_Success, True)
        End If
        If (SavedChgFlg7 And SampleChgTmp7 And Not MaskChgTmp7) Then
            ChgFlg6 = False
            ChgFlg7 = True
            ChgFlg2 = False
            ChgFlg1 = False
            ChgFlg4 = False
            ChgFlg5 = False
            ChgFlg3 = False
            OperatedStates = ""
            RtsRunToCompletion(_Success, True)
        End If
        If (SavedChgFlg2 And SampleChgTmp2 And Not MaskChgTmp2) Then
            ChgFlg6 = False
            ChgFlg7 = False
            ChgFlg2 = True
            ChgFlg1 = False
            ChgFlg4 = False
            ChgFlg5 = False
            ChgFlg3 = False
            OperatedStates = ""
            RtsRunToCompletion(_Success, True)
        End If
        If (SavedChgFlg1 And SampleChgTmp1 And Not MaskChgTmp1) Then
            ChgFlg6 = False
            ChgFlg7 = False
            ChgFlg2 = False
            ChgFlg1 = True
            ChgFlg4 = False
            ChgFlg5 = False
            ChgFlg3 = False
            OperatedStates = ""
            RtsRunToCompletion(_Success, True)
        End If
        If (SavedChgFlg4 And SampleChgTmp4 And Not MaskChgTmp4) Then
            ChgFlg6 = False
            ChgFlg7 = False
            ChgFlg2 = False
            ChgFlg1 = False
            ChgFlg4 = True
            ChgFlg5 = False
            ChgFlg3 = False
            OperatedStates = ""
            RtsRunToCompletion(_Success, True)
        End If
        If (SavedChgFlg5 And SampleChgTmp5 And Not MaskChgTmp5) Then
            ChgFlg6 = False
            ChgFlg7 = False
            ChgFlg2 = False
            ChgFlg1 = False
            ChgFlg4 = False
            ChgFlg5 = True
            ChgFlg3 = False
            OperatedStates = ""
            RtsRunToCompletion(_Success, True)
        End If
        If (SavedChgFlg3 And SampleChgTmp3 And Not MaskChgTmp3) Then
            ChgFlg6 = False
            ChgFlg7 = False
            ChgFlg2 = False
            ChgFlg1 = False
            ChgFlg4 = False
            ChgFlg5 = False
            ChgFlg3 = True
            OperatedStates = ""
            RtsRunToCompletion(_Success, True)
        End If

    Loop
    ' Clearing the flags keeps an edge from this pass from being seen by a later run-to-completion
    ' call.
    ChgFlg6 = False
    ChgFlg7 = False
    ChgFlg2 = False
    ChgFlg1 = False
    ChgFlg4 = False
    ChgFlg5 = False
    ChgFlg3 = False

End Sub
''' <summary>
''' Lets a transition fire only in a change-event pass, only if its source state has not been
''' touched in this pass, and only if its edge flag is set. ThisState is matched with its trailing
''' "|" so one id cannot match just part of another.
''' </summary>
Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
    Dim Retval As Boolean = False
    If (ChangeEventActive) Then
        If (Not OperatedStates.Contains(ThisState & "|")) Then
            If (ExprValue) Then
                Retval = True
            End If
        End If
    End If
    Return Retval
End Function
    ''' <summary>
    ''' Rising-edge test: True only when the condition is True now and was False last time. Both
    ''' False, both True, or a True to False change give False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        Dim Retval As Boolean = False
        If (ExprValue And Not LastExprValue) Then
            Retval = True
        End If
        Return Retval
    End Function
''' <summary>
''' Calls Decrement on all eight input ports, without short-circuit, so every port is decremented on
''' every call. Returns True if any port reported True.
''' </summary>
Public Function DecrementInPorts() As Boolean
        Dim Retval As Boolean = False
        Retval = Retval Or d1in_Receive_LC_State.Decrement
        Retval = Retval Or d3in_LCPF_Protection_State.Decrement
        Retval = Retval Or d51in_EST_EfeS_State.Decrement
        Retval = Retval Or D54in_Con_tmax_Closure_Time.Decrement
        Retval = Retval Or D56in_Con_t_PDI_Con_Loss_Deactivation_Delay.Decrement
        Retval = Retval Or D63in_Con_Use_Closure_Time.Decrement
        Retval = Retval Or D64in_Con_Use_PDI_Con_Loss_Deactivation_Delay.Decrement
        Retval = Retval Or D68in_Con_Failure_Status_After_Closure_Time_Overrun.Decrement
        Return Retval
    End Function
    ''' <summary>
    ''' Applies the same mask setting to all eight input ports. RunChangeEvents turns it on only for
    ''' the masked reads and off again before the unmasked reads.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)
        d1in_Receive_LC_State.Mask(What)
        d3in_LCPF_Protection_State.Mask(What)
        d51in_EST_EfeS_State.Mask(What)
        D54in_Con_tmax_Closure_Time.Mask(What)
        D56in_Con_t_PDI_Con_Loss_Deactivation_Delay.Mask(What)
        D63in_Con_Use_Closure_Time.Mask(What)
        D64in_Con_Use_PDI_Con_Loss_Deactivation_Delay.Mask(What)
        D68in_Con_Failure_Status_After_Closure_Time_Overrun.Mask(What)
    End Sub
    ''' <summary>
    ''' Converter type for this machine's state enumerations. It inherits all its behaviour from
    ''' TypeConverterBase.
    ''' </summary>
    Public Class TypeConverter
    Inherits SMSupport.TypeConverterBase
    End Class
    ''' <summary>
    ''' Overridable so a derived class can supply its own queue. SMQueueStep always drains whatever
    ''' this returns.
    ''' </summary>
    Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMQueued.GetQueue
        Return TheQueue
    End Function
    ''' <summary>
    ''' Queue that routes messages to this machine by message id.
    ''' </summary>
    Protected Class F_Monitor_Time_ValuesSMQueue
    Inherits SMSupport.SMQueue
    ''' <summary>
    ''' Records the message sender on the target instance before selecting on the id.
    ''' </summary>
    Public Overrides Sub DispatchOne(Target As SMSupport.SMQueued, Msg As SMSupport.SMMessage)
    Dim inst As F_Monitor_Time_Values = CType(Target, F_Monitor_Time_Values)
    inst.Sender = Msg.GetSender
    Select Case (Msg.GetId)
    ' Id 0 has no handler, and other ids match no case, so a dispatched message only updates
    ' Sender.
    Case (0) ' No Messages for state machine F_Monitor_Time_Values
    End Select
    End Sub
    End Class
End Class
End Namespace
