' Runs a hierarchical state machine that, after an FC-P or FC-P-A command, watches wheel inputs
' for a sweeping train, enforces the t_min and t_max limits, and then either sends Execute_FC on
' p4out or reports a failure reason on p87out. Commands arrive as queued messages that SMQueueStep
' dispatches to the public Rts* handlers. Each handler offers its event to the active state and
' then loops RtsRunToCompletion for guard and completion transitions. SMStep then advances the two
' timers and runs their expiry handlers. RunChangeEvents turns rising edges on the input ports
' into change flags that RtsRunToCompletion consumes. The four RtsCurrent_* fields hold the active
' state of the top region, of PERFORM_FC_P_OR_FC_P_A and of the two orthogonal regions inside
' SWEEPING_TRAIN_DETECTED; SMGInitialize must run first because it creates the timers and
' semaphore that later calls use.
Imports System.ComponentModel
Imports EULYNX_Profile.Data_Types
Imports SimSupport
Imports SimSupport.SimPrimitives
Imports SMSupport
Imports SMSupport.RtsBase
Imports SySimFWK


Namespace Simulation_Package
''' <summary>
''' The attribute hides the class from the designer toolbox. It implements SMQueued so the
''' simulation framework can reach its message queue through GetQueue. All state lives in
''' per-instance fields, so each instance is an independent machine with its own queue, timers and
''' edge memory.
''' </summary>
<ToolboxItem(False)> _
Public Class F_Perform_FC_P_Or_FC_P_A
    Implements SMQueued

    ''' <summary>
    ''' States of the counting region inside SWEEPING_TRAIN_DETECTED. The NotIn value marks the
    ''' region as inactive. SMGInitialize starts with it, and RtsExitSSOf_SWEEPING_TRAIN_DETECTED
    ''' sets it again after exiting whichever substate was active, so INCOMING or OUTGOING is only
    ''' meaningful while SWEEPING_TRAIN_DETECTED is the active PERFORM substate.
    ''' </summary>
    Public Enum RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States As Integer
        RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_INCOMING
        RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_OUTGOING
        RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_NotIn_MONITOR_LAST_COUNTING_ACTION
    End Enum

    ''' <summary>
    ''' While WAIITING_FOR_T_MIN is active, an Out_Permitted_Wheel edge fails the process with
    ''' OutgoingWheelBefore_t_Min. The t_min timer moves the region to T_MIM_EXPIRED, which has no
    ''' outgoing transition of its own and only ends when SWEEPING_TRAIN_DETECTED is left. NotIn
    ''' marks the region as inactive.
    ''' </summary>
    Public Enum RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States As Integer
        RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_WAIITING_FOR_T_MIN
        RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_T_MIM_EXPIRED
        RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_NotIn_MONITOR_T_MIN
    End Enum

    ''' <summary>
    ''' Substates of PERFORM_FC_P_OR_FC_P_A. Entry always starts in WAITING_FOR_SWEEPING_TRAIN,
    ''' because RtsDefault_PERFORM_FC_P_OR_FC_P_A is the only caller of the parent's entry.
    ''' SWEEPING_TRAIN_DETECTED is the only substate with timers and nested regions.
    ''' SUCCESSFUL_SWEEPING is left by the next run-to-completion pass through its Mem_Last_Command
    ''' guards.
    ''' </summary>
    Public Enum RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States As Integer
        RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN
        RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED
        RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_ACKNOWLEDGEMENT
        RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SUCCESSFUL_SWEEPING
        RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_NotIn_PERFORM_FC_P_OR_FC_P_A
    End Enum

    ''' <summary>
    ''' FAILED is transient: RtsRunToCompletion moves it to WAITING without any trigger. A failure
    ''' is therefore seen as a report-helper call, a FAILED entry notification and a return to
    ''' WAITING. NotIn is the value before the first run-to-completion loop, and that loop moves it
    ''' to WAITING.
    ''' </summary>
    Public Enum RtsF_Perform_FC_P_Or_FC_P_A_States As Integer
        RtsF_Perform_FC_P_Or_FC_P_A_States_FAILED
        RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A
        RtsF_Perform_FC_P_Or_FC_P_A_States_WAITING
        RtsF_Perform_FC_P_Or_FC_P_A_States_NotIn_F_Perform_FC_P_Or_FC_P_A
    End Enum

    ''' <summary>
    ''' Active state of the top region. The nested RtsCurrent_* fields only carry meaning while
    ''' their parent state is active, and the ExitSSOf helpers reset them to their NotIn values when
    ''' the parent is left.
    ''' </summary>
    Private RtsCurrent_F_Perform_FC_P_Or_FC_P_A As RtsF_Perform_FC_P_Or_FC_P_A_States
    Private RtsCurrent_PERFORM_FC_P_OR_FC_P_A As RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States
    ''' <summary>
    ''' Started with the latched D30 value on entry to SWEEPING_TRAIN_DETECTED and stopped on its
    ''' exit. If it expires while that substate is still active, the process fails with
    ''' Timeout_t_Max.
    ''' </summary>
    Private RtsAttSWEEPING_TRAIN_DETECTED_Timer1 As RtsTimer
    Private RtsCurrent_MONITOR_T_MIN As RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States
    ''' <summary>
    ''' Started with the latched D31 value on entry to WAIITING_FOR_T_MIN and stopped on its exit.
    ''' Its expiry moves MONITOR_T_MIN to T_MIM_EXPIRED.
    ''' </summary>
    Private RtsAttWAIITING_FOR_T_MIN_Timer1 As RtsTimer
    Private RtsCurrent_MONITOR_LAST_COUNTING_ACTION As RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States
    ''' <summary>
    ''' Locked by each public event handler and each timer handler around the event and its
    ''' run-to-completion loop. SMGInitialize also holds it while the timers and state fields are
    ''' set up.
    ''' </summary>
    Private RtsBusy As RtsSemaphore
    ''' <summary>
    ''' Edge-detection pairs: ChgFlgLastN keeps trigger N's expression value from the previous step,
    ''' and ChgFlgN is True only for a rising edge in the current step. Expressions: 1
    ''' Critical_Failure_TVPS; 2 Undefined_Pattern; 3 In or Out Not_Permitted_Wheel; 4 and 9
    ''' In_Permitted_Wheel; 5, 6 and 7 Out_Permitted_Wheel; 8 Sweeping_Successful; 10 In or Out
    ''' Permitted_Wheel. Several flags share a port because each is tested in a different source
    ''' state.
    ''' </summary>
    Private ChgFlgLast7 As Boolean
    Private ChgFlg7 As Boolean
    Private ChgFlgLast2 As Boolean
    Private ChgFlg2 As Boolean
    Private ChgFlgLast3 As Boolean
    Private ChgFlg3 As Boolean
    Private ChgFlgLast6 As Boolean
    Private ChgFlg6 As Boolean
    Private ChgFlgLast8 As Boolean
    Private ChgFlg8 As Boolean
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private ChgFlgLast4 As Boolean
    Private ChgFlg4 As Boolean
    Private ChgFlgLast9 As Boolean
    Private ChgFlg9 As Boolean
    Private ChgFlgLast5 As Boolean
    Private ChgFlg5 As Boolean
    Private ChgFlgLast10 As Boolean
    Private ChgFlg10 As Boolean
    Private Const TickDivider As Single = 0.05!
    Private CurrentTime As Time
    ''' <summary>
    ''' List of pipe-terminated state identifiers entered or exited since the last reset. The enter
    ''' and exit helpers append only identifiers that are not already present. RunChangeEvents
    ''' resets the list before each change pass, so SenseTrigger can refuse change triggers in
    ''' states already touched during that pass.
    ''' </summary>
    Private OperatedStates As String = ""
    ''' <summary>
    ''' False until SMQueueStep has run the initial run-to-completion loop that moves NotIn to
    ''' WAITING. It is never reset, so that start-up loop runs only once per instance.
    ''' </summary>
    Private SMStarted As Boolean
    Protected Sender As Object
    ''' <summary>
    ''' Per-instance message queue, returned by GetQueue and drained in SMQueueStep by the nested
    ''' dispatcher class.
    ''' </summary>
    Private TheQueue As New F_Perform_FC_P_Or_FC_P_ASMQueue

    Private WithEvents SimCore As OSimDeviceCore


    Protected T88in_In_Not_Permitted_Wheel As OInputPort(Of PulsedIn)
    ''' <summary>
    ''' Holds "FC-P" or "FC-P-A". It is set when a command leaves WAITING and is kept after the
    ''' process ends, until the next command. The report helpers choose the reason message type from
    ''' it. SUCCESSFUL_SWEEPING uses it to choose between sending Execute_FC at once and waiting for
    ''' an acknowledgement.
    ''' </summary>
    Private Mem_Last_Command As String
    Protected T42in_In_Permitted_Wheel As OInputPort(Of PulsedIn)
    Protected T44in_Out_Permitted_Wheel As OInputPort(Of PulsedIn)
    Protected T39in_Undefined_Pattern As OInputPort(Of PulsedIn)
    ''' <summary>
    ''' This port and D31 carry Integer durations. They are read with GetLatchedValue only at the
    ''' moment a timer starts, so a new value on either port affects the next start, not a timer
    ''' that is already running.
    ''' </summary>
    Protected D30in_Con_t_Max_FC_P_or_FC_P_A As OInputPort(Of Integer)
    Protected D31in_Con_t_Min_FC_P_or_FC_P_A As OInputPort(Of Integer)
    Protected T40in_Sweeping_Successful As OInputPort(Of PulsedIn)
    ''' <summary>
    ''' True while PERFORM_FC_P_OR_FC_P_A is active. It is set at the end of the parent's entry and
    ''' cleared at the end of its exit, after the substates have been exited.
    ''' </summary>
    Protected d18out_Perform_FC_P_or_FC_A As OOutputPort(Of Boolean)
    Protected p8in As OInputPort(Of Perform_FC_P_Or_FC_P_A)
    Protected p4out As OOutputPort(Of Perform_FC)
    ''' <summary>
    ''' Carries a text for the current state. The entries of WAITING, WAITING_FOR_SWEEPING_TRAIN,
    ''' SWEEPING_TRAIN_DETECTED and WAITING_FOR_ACKNOWLEDGEMENT write it. FAILED,
    ''' SUCCESSFUL_SWEEPING and the nested region states write nothing, so the previous text stays
    ''' until one of those four states is entered.
    ''' </summary>
    Protected d19out_Process_State As OOutputPort(Of String)
    Protected T43in_Out_Not_Permitted_Wheel As OInputPort(Of PulsedIn)
    ''' <summary>
    ''' Receives a Change_Trigger when sweeping succeeds: InternalTrigger after a
    ''' Sweeping_Successful edge, CommandFromMaintainer after a visual confirmation. It also
    ''' receives InternalTrigger when t_max expires.
    ''' </summary>
    Protected p86out As OOutputPort(Of Report_Change_Trigger)
    ''' <summary>
    ''' Receives the failure reasons, and only through the cOp report helpers.
    ''' </summary>
    Protected p87out As OOutputPort(Of ReportReasonForFailure)
    Protected D32in_Critical_Failure_TVPS As OInputPort(Of Boolean)
    ''' <summary>
    ''' Sends IncorrectCount on p87out, wrapped in Reason_FC_P_failed or Reason_FC_P_A_failed
    ''' according to Mem_Last_Command. If the field holds neither value, for example Nothing before
    ''' the first command, nothing is sent. The four helpers below follow the same pattern with
    ''' their own reason. This helper is called for an Undefined_Pattern edge, for an
    ''' Out_Permitted_Wheel edge while waiting for the sweeping train, and for a permitted wheel
    ''' edge while waiting for the acknowledgement.
    ''' </summary>
    Public Sub cOp2_Report_Incorrect_Count()
        If Mem_Last_Command = "FC-P" Then
            p87out.SendEvent(New Reason_FC_P_failed(ReasonForFailure.IncorrectCount))
        ElseIf Mem_Last_Command = "FC-P-A" Then
            p87out.SendEvent(New Reason_FC_P_A_failed(ReasonForFailure.IncorrectCount))
        End If
    End Sub

    ''' <summary>
    ''' Called only when the t_max timer expires while SWEEPING_TRAIN_DETECTED is active.
    ''' </summary>
    Public Sub cOp3_Report_Timeout_t_Max()
        If Mem_Last_Command = "FC-P" Then
            p87out.SendEvent(New Reason_FC_P_failed(ReasonForFailure.Timeout_t_Max))
        ElseIf Mem_Last_Command = "FC-P-A" Then
            p87out.SendEvent(New Reason_FC_P_A_failed(ReasonForFailure.Timeout_t_Max))
        End If
    End Sub

    ''' <summary>
    ''' Called for a rising edge on either not-permitted wheel port while PERFORM_FC_P_OR_FC_P_A is
    ''' active, in any of its substates.
    ''' </summary>
    Public Sub cOp4_Report_Not_Permitted_Passing()
        If Mem_Last_Command = "FC-P" Then
            p87out.SendEvent(New Reason_FC_P_failed(ReasonForFailure.NotPermittedPassing))
        ElseIf Mem_Last_Command = "FC-P-A" Then
            p87out.SendEvent(New Reason_FC_P_A_failed(ReasonForFailure.NotPermittedPassing))
        End If
    End Sub

    ''' <summary>
    ''' Called for an Out_Permitted_Wheel edge while MONITOR_T_MIN is still in WAIITING_FOR_T_MIN,
    ''' that is, before the t_min timer has expired.
    ''' </summary>
    Public Sub cOp5_Report_Outgoing_Wheel_before_t_Min()
        If Mem_Last_Command = "FC-P" Then
            p87out.SendEvent(New Reason_FC_P_failed(ReasonForFailure.OutgoingWheelBefore_t_Min))
        ElseIf Mem_Last_Command = "FC-P-A" Then
            p87out.SendEvent(New Reason_FC_P_A_failed(ReasonForFailure.OutgoingWheelBefore_t_Min))
        End If
    End Sub

    ''' <summary>
    ''' Called only by the Execute_Cancel handler. A cancel received outside PERFORM_FC_P_OR_FC_P_A
    ''' never reaches it.
    ''' </summary>
    Public Sub cOp6_Report_Process_Canceled()
        If Mem_Last_Command = "FC-P" Then
            p87out.SendEvent(New Reason_FC_P_failed(ReasonForFailure.ProcessCanceled))
        ElseIf Mem_Last_Command = "FC-P-A" Then
            p87out.SendEvent(New Reason_FC_P_A_failed(ReasonForFailure.ProcessCanceled))
        End If
    End Sub

    ''' <summary>
    ''' Shared forwarders that SMStep calls when a timer has elapsed. Each one passes control to the
    ''' instance's timer handler, which locks RtsBusy and runs the transition.
    ''' </summary>
    Private Shared Sub RtsSWEEPING_TRAIN_DETECTED_Timer1_CallBack(ByRef pInstance As F_Perform_FC_P_Or_FC_P_A)
        pInstance.RtsSWEEPING_TRAIN_DETECTED_Timer1()
    End Sub

    Private Shared Sub RtsWAIITING_FOR_T_MIN_Timer1_CallBack(ByRef pInstance As F_Perform_FC_P_Or_FC_P_A)
        pInstance.RtsWAIITING_FOR_T_MIN_Timer1()
    End Sub

    ''' <summary>
    ''' Takes at most one transition per call and reports through RetValue whether it did, so
    ''' callers loop until it returns False. Candidates are tried innermost first: MONITOR_T_MIN,
    ''' then the counting region, then the PERFORM_FC_P_OR_FC_P_A substates, then the top region. A
    ''' nested transition therefore wins over an outer one on the same input. Change-triggered
    ''' branches go through SenseTrigger and can fire only when ChangeEventsActive is True, as in
    ''' RunChangeEvents. With the default False, only the SUCCESSFUL_SWEEPING guards and the FAILED
    ''' and NotIn completions can fire.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        Dim ThisState As String = Nothing

        ' Checked before the counting-region branches. While t_min is running, an
        ' Out_Permitted_Wheel edge raises both ChgFlg6 and ChgFlg7, and this branch fails the
        ' process before INCOMING can move to OUTGOING.
        If RtsCurrent_MONITOR_T_MIN = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_WAIITING_FOR_T_MIN Then
            ThisState = "42020b87-cf0e-4e3a-a75a-8e9c8a3865dc"
            If SenseTrigger(ChgFlg6, ChangeEventsActive, ThisState) Then
                ' Leaves the whole PERFORM_FC_P_OR_FC_P_A state, so both timers stop and d18out
                ' drops before the reason is sent and FAILED is entered.
                RtsExit_PERFORM_FC_P_OR_FC_P_A()
                RtsNotify(Me, NotifyEnum.Transition, "1c318853-fc4b-423f-b0be-97bafb476325", 0)
                cOp5_Report_Outgoing_Wheel_before_t_Min()
                RtsEnter_FAILED()
                RetValue = True
                Exit Sub
            End If
        End If

        If RtsCurrent_MONITOR_LAST_COUNTING_ACTION = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_INCOMING Then
            ThisState = "9ff62f78-b584-4177-a63f-d51e2cf9ed5b"
            If SenseTrigger(ChgFlg7, ChangeEventsActive, ThisState) Then
                RtsExit_INCOMING()
                RtsNotify(Me, NotifyEnum.Transition, "ce4e7816-a152-4d74-988e-490fae3d2b2c", 0)
                RtsEnter_OUTGOING()
                RetValue = True
                Exit Sub
            End If
        End If

        ' A Sweeping_Successful edge counts only after the last counting action was outgoing.
        ' Exiting SWEEPING_TRAIN_DETECTED, not just OUTGOING, also leaves MONITOR_T_MIN and stops
        ' both timers. PERFORM_FC_P_OR_FC_P_A stays active, so d18out remains True.
        If RtsCurrent_MONITOR_LAST_COUNTING_ACTION = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_OUTGOING Then
            ThisState = "950a6c27-7308-4b30-86f4-0ba75c02d8e7"
            If SenseTrigger(ChgFlg8, ChangeEventsActive, ThisState) Then
                RtsExit_SWEEPING_TRAIN_DETECTED()
                RtsNotify(Me, NotifyEnum.Transition, "0dcec889-8817-4d7b-8544-c68a4a819bdf", 0)
                p86out.SendEvent(New Change_Trigger(ChangeTrigger.InternalTrigger))
                RtsEnter_SUCCESSFUL_SWEEPING()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Same source state as the branch above, which is tried first. If Sweeping_Successful and
        ' In_Permitted_Wheel rise in the same step, the sweep succeeds, and this branch no longer
        ' applies because the counting region has been left.
        If RtsCurrent_MONITOR_LAST_COUNTING_ACTION = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_OUTGOING Then
            ThisState = "950a6c27-7308-4b30-86f4-0ba75c02d8e7"
            If SenseTrigger(ChgFlg9, ChangeEventsActive, ThisState) Then
                RtsExit_OUTGOING()
                RtsNotify(Me, NotifyEnum.Transition, "8e13c5bb-9ac1-41d9-bb2a-f6420b462a5e", 0)
                RtsEnter_INCOMING()
                RetValue = True
                Exit Sub
            End If
        End If

        ' The first In_Permitted_Wheel edge after the command enters SWEEPING_TRAIN_DETECTED
        ' through its default path. That path starts the t_max and t_min timers and sets the
        ' counting region to INCOMING.
        If RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN Then
            ThisState = "46407491-1416-40db-821d-912eb56358dd"
            If SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState) Then
                RtsExit_WAITING_FOR_SWEEPING_TRAIN()
                RtsNotify(Me, NotifyEnum.Transition, "b9442a4e-c568-4b2d-bbaf-e3ff6e3746de", 0)
                RtsDefault_SWEEPING_TRAIN_DETECTED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' An Out_Permitted_Wheel edge before any In_Permitted_Wheel edge is an incorrect count.
        ' This branch is tried after ChgFlg4, so when both edges arrive in the same step the train
        ' is taken as detected. The remaining passes of that round then ignore the Out edge,
        ' because WAIITING_FOR_T_MIN and INCOMING were just entered and are already in
        ' OperatedStates.
        If RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN Then
            ThisState = "46407491-1416-40db-821d-912eb56358dd"
            If SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState) Then
                RtsExit_PERFORM_FC_P_OR_FC_P_A()
                RtsNotify(Me, NotifyEnum.Transition, "92c22e4c-0232-49b0-8b26-d14f5a8801b3", 0)
                cOp2_Report_Incorrect_Count()
                RtsEnter_FAILED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' While waiting for the acknowledgement, any new permitted wheel edge in either direction
        ' is treated as an incorrect count and fails the process.
        If RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_ACKNOWLEDGEMENT Then
            ThisState = "43c251f6-c9df-46f7-9079-af9eadb5647d"
            If SenseTrigger(ChgFlg10, ChangeEventsActive, ThisState) Then
                RtsExit_PERFORM_FC_P_OR_FC_P_A()
                RtsNotify(Me, NotifyEnum.Transition, "f027644a-2ea0-4561-8b21-99b1cbc4e69a", 0)
                cOp2_Report_Incorrect_Count()
                RtsEnter_FAILED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Completion guards. Both branches can only be reached with Mem_Last_Command set, since
        ' PERFORM_FC_P_OR_FC_P_A is entered only by the two command handlers. For FC-P the whole
        ' process ends here and Execute_FC goes out on p4out at once; the exit clears d18out
        ' before the event is sent.
        If RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SUCCESSFUL_SWEEPING Then
            ThisState = "e8f0c27b-9bd7-4b9f-8c27-1a9abfd1a774"
            If Mem_Last_Command = "FC-P" Then
                RtsExit_PERFORM_FC_P_OR_FC_P_A()
                RtsNotify(Me, NotifyEnum.Transition, "aefb7977-63d5-44ae-a3f7-4a2de2ea0ebc", 0)
                p4out.SendEvent(New Execute_FC)
                RtsEnter_WAITING()
                RetValue = True
                Exit Sub
            End If
        End If

        ' For FC-P-A only the substate changes. PERFORM_FC_P_OR_FC_P_A stays active, d18out stays
        ' True, and Execute_FC waits for Confirm_Acknowledgement.
        If RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SUCCESSFUL_SWEEPING Then
            ThisState = "e8f0c27b-9bd7-4b9f-8c27-1a9abfd1a774"
            If Mem_Last_Command = "FC-P-A" Then
                RtsExit_SUCCESSFUL_SWEEPING()
                RtsNotify(Me, NotifyEnum.Transition, "2162f1a6-3b90-47f4-8a59-17371f859c0d", 0)
                RtsEnter_WAITING_FOR_ACKNOWLEDGEMENT()
                RetValue = True
                Exit Sub
            End If
        End If

        ' FAILED has no trigger, so any loop that enters it leaves it on the next pass. Example:
        ' Execute_Cancel enters FAILED and returns; the handler's loop then runs this branch into
        ' WAITING before RtsBusy is released.
        If RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_FAILED Then
            ThisState = "a96912de-7828-4469-97e7-0cb78388985f"
            RtsExit_FAILED()
            RtsNotify(Me, NotifyEnum.Transition, "513749f5-e03e-4ab0-a604-7c1d96356a45", 0)
            RtsEnter_WAITING()
            RetValue = True
        Else
            ' Initial pseudostate: notifies the entry and exit of the initial node and the initial
            ' transition, then enters WAITING. This runs in the first SMQueueStep, before any
            ' message is dispatched.
            If RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_NotIn_F_Perform_FC_P_Or_FC_P_A Then
                ThisState = "c6ae3827-b5c9-48d1-a4a0-5cac0f686b9a"
                RtsNotify(Me, NotifyEnum.Entry, "c6ae3827-b5c9-48d1-a4a0-5cac0f686b9a")
                RtsNotify(Me, NotifyEnum.Exit, "c6ae3827-b5c9-48d1-a4a0-5cac0f686b9a")
                RtsNotify(Me, NotifyEnum.Transition, "6a7674a5-da72-467b-a9db-8ddd01e4cabe", 0)
                RtsEnter_WAITING()
                RetValue = True
            Else
                ' A rising edge on Critical_Failure_TVPS leaves the process for WAITING without
                ' calling a report helper, so no reason reaches p87out on this path.
                If RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A Then
                    ThisState = "a7ce1b6c-d82f-4223-ab8d-22d34404d9f5"
                    If SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState) Then
                        RtsExit_PERFORM_FC_P_OR_FC_P_A()
                        RtsNotify(Me, NotifyEnum.Transition, "29745214-3ffc-4b19-991d-d4644d233095", 0)
                        RtsEnter_WAITING()
                        RetValue = True
                        Exit Sub
                    End If
                End If

                If RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A Then
                    ThisState = "a7ce1b6c-d82f-4223-ab8d-22d34404d9f5"
                    If SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState) Then
                        RtsExit_PERFORM_FC_P_OR_FC_P_A()
                        RtsNotify(Me, NotifyEnum.Transition, "8ca04a9a-5225-491d-88d5-c8509cd3ed75", 0)
                        cOp2_Report_Incorrect_Count()
                        RtsEnter_FAILED()
                        RetValue = True
                        Exit Sub
                    End If
                End If

                If RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A Then
                    ThisState = "a7ce1b6c-d82f-4223-ab8d-22d34404d9f5"
                    If SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState) Then
                        RtsExit_PERFORM_FC_P_OR_FC_P_A()
                        RtsNotify(Me, NotifyEnum.Transition, "717c5c7d-e4bb-43d6-9165-c488ea926567", 0)
                        cOp4_Report_Not_Permitted_Passing()
                        RtsEnter_FAILED()
                        RetValue = True
                        Exit Sub
                    End If
                End If

                ' Reached when the top region is WAITING or PERFORM_FC_P_OR_FC_P_A and no
                ' candidate fired. The earlier branches leave RetValue as it came in when they do
                ' not fire, so this assignment is what ends the caller's loop.
                RetValue = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Must run before SMQueueStep. It registers the instance with the runtime together with the
    ''' inject and attribute callbacks, creates the semaphore and both timers that SMStep ticks, and
    ''' sets every region to its NotIn value while RtsBusy is held. No state is entered here; the
    ''' move to WAITING waits for the first SMQueueStep.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimInitialize()
        CurrentTime = New Time
        RtsNotifySynchronous(Me, NotifyEnum.Constructor, "5f48b8c9-54aa-4528-a22e-f9d221359945", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
        RtsCreateSemaphore(RtsBusy)
        RtsLock(RtsBusy)
        RtsCreateTimer(RtsAttSWEEPING_TRAIN_DETECTED_Timer1)
        RtsCreateTimer(RtsAttWAIITING_FOR_T_MIN_Timer1)
        RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_NotIn_F_Perform_FC_P_Or_FC_P_A
        RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_NotIn_PERFORM_FC_P_OR_FC_P_A
        RtsCurrent_MONITOR_T_MIN = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_NotIn_MONITOR_T_MIN
        RtsCurrent_MONITOR_LAST_COUNTING_ACTION = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_NotIn_MONITOR_LAST_COUNTING_ACTION
        RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Only unregisters from the runtime. The active state is not exited, so no exit actions, timer
    ''' stops or reports run.
    ''' </summary>
    Public Sub SMGTerminate()
        RtsUnregister(Me)
    End Sub

    ''' <summary>
    ''' Each Enter helper follows the same order: record the state in OperatedStates, notify entry,
    ''' report the state to SimCore by identifier and path name, set the region field, then run
    ''' entry actions such as output writes and timer starts. FAILED has no entry action; the
    ''' transition calls the report helper before this.
    ''' </summary>
    Private Sub RtsEnter_FAILED()
        If Not OperatedStates.Contains("a96912de-7828-4469-97e7-0cb78388985f|") Then
            OperatedStates &= "a96912de-7828-4469-97e7-0cb78388985f|"
        End If

        RtsNotify(Me, NotifyEnum.Entry, "a96912de-7828-4469-97e7-0cb78388985f")
        SimCore.EnterState("a96912de-7828-4469-97e7-0cb78388985f", "FAILED")
        RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_FAILED
    End Sub

    ''' <summary>
    ''' Sets only the top-region field. The substate is chosen by RtsDefault_PERFORM_FC_P_OR_FC_P_A,
    ''' the only caller, which enters WAITING_FOR_SWEEPING_TRAIN right after.
    ''' </summary>
    Private Sub RtsEnter_PERFORM_FC_P_OR_FC_P_A()
        If Not OperatedStates.Contains("a7ce1b6c-d82f-4223-ab8d-22d34404d9f5|") Then
            OperatedStates &= "a7ce1b6c-d82f-4223-ab8d-22d34404d9f5|"
        End If

        RtsNotify(Me, NotifyEnum.Entry, "a7ce1b6c-d82f-4223-ab8d-22d34404d9f5")
        SimCore.EnterState("a7ce1b6c-d82f-4223-ab8d-22d34404d9f5", "PERFORM_FC_P_OR_FC_P_A")
        RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A
        d18out_Perform_FC_P_or_FC_A.SetValue(True)
    End Sub

    ''' <summary>
    ''' d19out gets "Waiting" on every return here, whether the process succeeded, failed, was
    ''' canceled or ended on a critical failure.
    ''' </summary>
    Private Sub RtsEnter_WAITING()
        If Not OperatedStates.Contains("09937dee-9fb7-4059-993b-c5fe810c6bc0|") Then
            OperatedStates &= "09937dee-9fb7-4059-993b-c5fe810c6bc0|"
        End If

        RtsNotify(Me, NotifyEnum.Entry, "09937dee-9fb7-4059-993b-c5fe810c6bc0")
        SimCore.EnterState("09937dee-9fb7-4059-993b-c5fe810c6bc0", "WAITING")
        RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_WAITING
        d19out_Process_State.SetValue("Waiting")
    End Sub

    Private Sub RtsEnter_WAITING_FOR_SWEEPING_TRAIN()
        If Not OperatedStates.Contains("46407491-1416-40db-821d-912eb56358dd|") Then
            OperatedStates &= "46407491-1416-40db-821d-912eb56358dd|"
        End If

        RtsNotify(Me, NotifyEnum.Entry, "46407491-1416-40db-821d-912eb56358dd")
        SimCore.EnterState("46407491-1416-40db-821d-912eb56358dd", "PERFORM_FC_P_OR_FC_P_A::WAITING_FOR_SWEEPING_TRAIN")
        RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN
        d19out_Process_State.SetValue("Waiting for sweeping train")
    End Sub

    ''' <summary>
    ''' The t_max timer covers the whole time in this substate, including both nested regions. This
    ''' entry happens only in a change pass, which runs after SMStep in SMQueueStep, so the start
    ''' time is the current step's time.
    ''' </summary>
    Private Sub RtsEnter_SWEEPING_TRAIN_DETECTED()
        If Not OperatedStates.Contains("b4f0a09c-e63a-43d3-9ed7-5241ff24af94|") Then
            OperatedStates &= "b4f0a09c-e63a-43d3-9ed7-5241ff24af94|"
        End If

        RtsNotify(Me, NotifyEnum.Entry, "b4f0a09c-e63a-43d3-9ed7-5241ff24af94")
        SimCore.EnterState("b4f0a09c-e63a-43d3-9ed7-5241ff24af94", "PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED")
        RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED
        d19out_Process_State.SetValue("Sweeping train detected")
        RtsStartTimer(RtsAttSWEEPING_TRAIN_DETECTED_Timer1, D30in_Con_t_Max_FC_P_or_FC_P_A.GetLatchedValue(), CurrentTime)
    End Sub

    Private Sub RtsEnter_WAITING_FOR_ACKNOWLEDGEMENT()
        If Not OperatedStates.Contains("43c251f6-c9df-46f7-9079-af9eadb5647d|") Then
            OperatedStates &= "43c251f6-c9df-46f7-9079-af9eadb5647d|"
        End If

        RtsNotify(Me, NotifyEnum.Entry, "43c251f6-c9df-46f7-9079-af9eadb5647d")
        SimCore.EnterState("43c251f6-c9df-46f7-9079-af9eadb5647d", "PERFORM_FC_P_OR_FC_P_A::WAITING_FOR_ACKNOWLEDGEMENT")
        RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_ACKNOWLEDGEMENT
        d19out_Process_State.SetValue("Waiting for an acknowledgment")
    End Sub

    ''' <summary>
    ''' No entry action. The next step is decided by the Mem_Last_Command guards in
    ''' RtsRunToCompletion.
    ''' </summary>
    Private Sub RtsEnter_SUCCESSFUL_SWEEPING()
        If Not OperatedStates.Contains("e8f0c27b-9bd7-4b9f-8c27-1a9abfd1a774|") Then
            OperatedStates &= "e8f0c27b-9bd7-4b9f-8c27-1a9abfd1a774|"
        End If

        RtsNotify(Me, NotifyEnum.Entry, "e8f0c27b-9bd7-4b9f-8c27-1a9abfd1a774")
        SimCore.EnterState("e8f0c27b-9bd7-4b9f-8c27-1a9abfd1a774", "PERFORM_FC_P_OR_FC_P_A::SUCCESSFUL_SWEEPING")
        RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SUCCESSFUL_SWEEPING
    End Sub

    Private Sub RtsEnter_WAIITING_FOR_T_MIN()
        If Not OperatedStates.Contains("42020b87-cf0e-4e3a-a75a-8e9c8a3865dc|") Then
            OperatedStates &= "42020b87-cf0e-4e3a-a75a-8e9c8a3865dc|"
        End If

        RtsNotify(Me, NotifyEnum.Entry, "42020b87-cf0e-4e3a-a75a-8e9c8a3865dc")
        SimCore.EnterState("42020b87-cf0e-4e3a-a75a-8e9c8a3865dc", "PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_T_MIN::WAIITING_FOR_T_MIN")
        RtsCurrent_MONITOR_T_MIN = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_WAIITING_FOR_T_MIN
        RtsStartTimer(RtsAttWAIITING_FOR_T_MIN_Timer1, D31in_Con_t_Min_FC_P_or_FC_P_A.GetLatchedValue(), CurrentTime)
    End Sub

    ''' <summary>
    ''' No entry action. Reaching this state is what lets a later Out_Permitted_Wheel edge count as
    ''' a normal counting step instead of a failure.
    ''' </summary>
    Private Sub RtsEnter_T_MIM_EXPIRED()
        If Not OperatedStates.Contains("64866c1b-3a57-4fbd-845b-940f3ebf7d05|") Then
            OperatedStates &= "64866c1b-3a57-4fbd-845b-940f3ebf7d05|"
        End If

        RtsNotify(Me, NotifyEnum.Entry, "64866c1b-3a57-4fbd-845b-940f3ebf7d05")
        SimCore.EnterState("64866c1b-3a57-4fbd-845b-940f3ebf7d05", "PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_T_MIN::T_MIM_EXPIRED")
        RtsCurrent_MONITOR_T_MIN = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_T_MIM_EXPIRED
    End Sub

    Private Sub RtsEnter_INCOMING()
        If Not OperatedStates.Contains("9ff62f78-b584-4177-a63f-d51e2cf9ed5b|") Then
            OperatedStates &= "9ff62f78-b584-4177-a63f-d51e2cf9ed5b|"
        End If

        RtsNotify(Me, NotifyEnum.Entry, "9ff62f78-b584-4177-a63f-d51e2cf9ed5b")
        SimCore.EnterState("9ff62f78-b584-4177-a63f-d51e2cf9ed5b", "PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_LAST_COUNTING_ACTION::INCOMING")
        RtsCurrent_MONITOR_LAST_COUNTING_ACTION = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_INCOMING
    End Sub

    Private Sub RtsEnter_OUTGOING()
        If Not OperatedStates.Contains("950a6c27-7308-4b30-86f4-0ba75c02d8e7|") Then
            OperatedStates &= "950a6c27-7308-4b30-86f4-0ba75c02d8e7|"
        End If

        RtsNotify(Me, NotifyEnum.Entry, "950a6c27-7308-4b30-86f4-0ba75c02d8e7")
        SimCore.EnterState("950a6c27-7308-4b30-86f4-0ba75c02d8e7", "PERFORM_FC_P_OR_FC_P_A::SWEEPING_TRAIN_DETECTED::MONITOR_LAST_COUNTING_ACTION::OUTGOING")
        RtsCurrent_MONITOR_LAST_COUNTING_ACTION = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_OUTGOING
    End Sub

    ''' <summary>
    ''' Each Exit helper acts only if its state is the active one, so calling it for an inactive
    ''' state does nothing. It notifies the exit and then lets the ExitSSOf helper record the state
    ''' and exit any active substates.
    ''' </summary>
    Private Sub RtsExit_FAILED()
        If RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_FAILED Then
            RtsNotify(Me, NotifyEnum.Exit, "a96912de-7828-4469-97e7-0cb78388985f")
            RtsExitSSOf_FAILED()
        End If
    End Sub

    ''' <summary>
    ''' Exit order: the parent's exit is notified first. Then the active substate is exited, along
    ''' with the nested regions of SWEEPING_TRAIN_DETECTED and their timers. The substate field
    ''' becomes NotIn, and d18out is cleared last. Every failure, cancel, critical failure and
    ''' successful end of the process goes through here.
    ''' </summary>
    Private Sub RtsExit_PERFORM_FC_P_OR_FC_P_A()
        If RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A Then
            RtsNotify(Me, NotifyEnum.Exit, "a7ce1b6c-d82f-4223-ab8d-22d34404d9f5")
            RtsExitSSOf_PERFORM_FC_P_OR_FC_P_A()
            d18out_Perform_FC_P_or_FC_A.SetValue(False)
        End If
    End Sub

    Private Sub RtsExit_WAITING()
        If RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_WAITING Then
            RtsNotify(Me, NotifyEnum.Exit, "09937dee-9fb7-4059-993b-c5fe810c6bc0")
            RtsExitSSOf_WAITING()
        End If
    End Sub

    Private Sub RtsExit_WAITING_FOR_SWEEPING_TRAIN()
        If RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN Then
            RtsNotify(Me, NotifyEnum.Exit, "46407491-1416-40db-821d-912eb56358dd")
            RtsExitSSOf_WAITING_FOR_SWEEPING_TRAIN()
        End If
    End Sub

    ''' <summary>
    ''' Stops the t_max timer after the nested regions have been exited, so the t_min timer is
    ''' stopped first.
    ''' </summary>
    Private Sub RtsExit_SWEEPING_TRAIN_DETECTED()
        If RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED Then
            RtsNotify(Me, NotifyEnum.Exit, "b4f0a09c-e63a-43d3-9ed7-5241ff24af94")
            RtsExitSSOf_SWEEPING_TRAIN_DETECTED()
            RtsStopTimer(RtsAttSWEEPING_TRAIN_DETECTED_Timer1)
        End If
    End Sub

    Private Sub RtsExit_WAITING_FOR_ACKNOWLEDGEMENT()
        If RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_ACKNOWLEDGEMENT Then
            RtsNotify(Me, NotifyEnum.Exit, "43c251f6-c9df-46f7-9079-af9eadb5647d")
            RtsExitSSOf_WAITING_FOR_ACKNOWLEDGEMENT()
        End If
    End Sub

    Private Sub RtsExit_SUCCESSFUL_SWEEPING()
        If RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SUCCESSFUL_SWEEPING Then
            RtsNotify(Me, NotifyEnum.Exit, "e8f0c27b-9bd7-4b9f-8c27-1a9abfd1a774")
            RtsExitSSOf_SUCCESSFUL_SWEEPING()
        End If
    End Sub

    ''' <summary>
    ''' Stops the t_min timer. This is reached either through the timer's own transition or when
    ''' SWEEPING_TRAIN_DETECTED is exited early.
    ''' </summary>
    Private Sub RtsExit_WAIITING_FOR_T_MIN()
        If RtsCurrent_MONITOR_T_MIN = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_WAIITING_FOR_T_MIN Then
            RtsNotify(Me, NotifyEnum.Exit, "42020b87-cf0e-4e3a-a75a-8e9c8a3865dc")
            RtsExitSSOf_WAIITING_FOR_T_MIN()
            RtsStopTimer(RtsAttWAIITING_FOR_T_MIN_Timer1)
        End If
    End Sub

    Private Sub RtsExit_T_MIM_EXPIRED()
        If RtsCurrent_MONITOR_T_MIN = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_T_MIM_EXPIRED Then
            RtsNotify(Me, NotifyEnum.Exit, "64866c1b-3a57-4fbd-845b-940f3ebf7d05")
            RtsExitSSOf_T_MIM_EXPIRED()
        End If
    End Sub

    Private Sub RtsExit_INCOMING()
        If RtsCurrent_MONITOR_LAST_COUNTING_ACTION = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_INCOMING Then
            RtsNotify(Me, NotifyEnum.Exit, "9ff62f78-b584-4177-a63f-d51e2cf9ed5b")
            RtsExitSSOf_INCOMING()
        End If
    End Sub

    Private Sub RtsExit_OUTGOING()
        If RtsCurrent_MONITOR_LAST_COUNTING_ACTION = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_OUTGOING Then
            RtsNotify(Me, NotifyEnum.Exit, "950a6c27-7308-4b30-86f4-0ba75c02d8e7")
            RtsExitSSOf_OUTGOING()
        End If
    End Sub

    ''' <summary>
    ''' Default entry used by both command handlers. It notifies the initial node and the default
    ''' transition around entering the parent, then enters WAITING_FOR_SWEEPING_TRAIN, whose text
    ''' replaces "Waiting" on d19out.
    ''' </summary>
    Private Sub RtsDefault_PERFORM_FC_P_OR_FC_P_A()
        RtsNotify(Me, NotifyEnum.Entry, "79dcd394-8c0e-421a-a22c-cbe9c8e4e661")
        RtsNotify(Me, NotifyEnum.Exit, "79dcd394-8c0e-421a-a22c-cbe9c8e4e661")
        RtsEnter_PERFORM_FC_P_OR_FC_P_A()
        RtsNotify(Me, NotifyEnum.Transition, "51753e5a-4c70-4efa-ba44-8502df5f4ca1", 0)
        RtsEnter_WAITING_FOR_SWEEPING_TRAIN()
    End Sub

    ''' <summary>
    ''' Default entry of MONITOR_T_MIN. It starts in WAIITING_FOR_T_MIN, so the t_min timer starts
    ''' here.
    ''' </summary>
    Private Sub RtsDefault_MONITOR_T_MIN()
        RtsNotify(Me, NotifyEnum.Entry, "5c04ee9b-36d5-4edd-a28e-976bf5df6144")
        RtsNotify(Me, NotifyEnum.Exit, "5c04ee9b-36d5-4edd-a28e-976bf5df6144")
        RtsNotify(Me, NotifyEnum.Transition, "985ad873-ac00-4342-bda1-b86925007b85", 0)
        RtsEnter_WAIITING_FOR_T_MIN()
    End Sub

    ''' <summary>
    ''' Entering SWEEPING_TRAIN_DETECTED starts two orthogonal regions: MONITOR_T_MIN in
    ''' WAIITING_FOR_T_MIN and MONITOR_LAST_COUNTING_ACTION in INCOMING. The parent is entered
    ''' first, so the t_max timer starts before the t_min timer.
    ''' </summary>
    Private Sub RtsDefault_SWEEPING_TRAIN_DETECTED()
        RtsEnter_SWEEPING_TRAIN_DETECTED()
        RtsDefault_MONITOR_T_MIN()
        RtsDefault_MONITOR_LAST_COUNTING_ACTION()
    End Sub

    Private Sub RtsDefault_MONITOR_LAST_COUNTING_ACTION()
        RtsNotify(Me, NotifyEnum.Entry, "40d79a73-e468-4352-a9f4-9f3c46984ae6")
        RtsNotify(Me, NotifyEnum.Exit, "40d79a73-e468-4352-a9f4-9f3c46984ae6")
        RtsNotify(Me, NotifyEnum.Transition, "e0e1d306-8855-4a12-8e52-20a52552b0b8", 0)
        ' Counting starts in INCOMING, since detection begins with an incoming wheel. An
        ' Out_Permitted_Wheel edge must arrive before Sweeping_Successful is accepted. An
        ' In_Permitted_Wheel edge moves counting back to INCOMING.
        RtsEnter_INCOMING()
    End Sub

    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_Perform_FC_P_Or_FC_P_A)
    End Sub

    ''' <summary>
    ''' Callback handed to the runtime in SMGInitialize. Each If compares Name with one attribute
    ''' and, on a match, writes the field's text into Value through TypeConverterBase and keeps its
    ''' result code. An unknown name leaves Value untouched and returns 0. The $ names return fixed
    ''' identifiers: $ClassID gives the one passed to RtsNotifySynchronous, and $Model gives the one
    ''' passed to SimSetModelId.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Perform_FC_P_Or_FC_P_A)
        Dim ConversionResult As Integer = 0

        If Name = "RtsCurrent_F_Perform_FC_P_Or_FC_P_A" Then
            ConversionResult = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Perform_FC_P_Or_FC_P_A, "RtsF_Perform_FC_P_Or_FC_P_A_States")
        End If

        If Name = "RtsCurrent_PERFORM_FC_P_OR_FC_P_A" Then
            ConversionResult = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_PERFORM_FC_P_OR_FC_P_A, "RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States")
        End If

        If Name = "RtsCurrent_MONITOR_T_MIN" Then
            ConversionResult = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_MONITOR_T_MIN, "RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States")
        End If

        If Name = "RtsCurrent_MONITOR_LAST_COUNTING_ACTION" Then
            ConversionResult = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_MONITOR_LAST_COUNTING_ACTION, "RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States")
        End If

        If Name = "RtsBusy" Then
            ConversionResult = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If

        If Name = "RtsCurrent_F_Perform_FC_P_Or_FC_P_A" Then
            ConversionResult = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Perform_FC_P_Or_FC_P_A, "RtsF_Perform_FC_P_Or_FC_P_A_States")
        End If

        If Name = "RtsCurrent_PERFORM_FC_P_OR_FC_P_A" Then
            ConversionResult = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_PERFORM_FC_P_OR_FC_P_A, "RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States")
        End If

        If Name = "RtsCurrent_MONITOR_T_MIN" Then
            ConversionResult = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_MONITOR_T_MIN, "RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States")
        End If

        If Name = "RtsCurrent_MONITOR_LAST_COUNTING_ACTION" Then
            ConversionResult = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_MONITOR_LAST_COUNTING_ACTION, "RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States")
        End If

        If Name = "RtsBusy" Then
            ConversionResult = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If

        If Name = "$ClassID" Then
            Value = "5f48b8c9-54aa-4528-a22e-f9d221359945"
        End If

        If Name = "$Model" Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If

        ' Value becomes the leading count followed by pipe-prefixed names, for example
        ' "10|RtsCurrent_F_Perform_FC_P_Or_FC_P_A|RtsCurrent_PERFORM_FC_P_OR_FC_P_A|..."; RetValue
        ' stays 0 for this name.
        If Name = "$AttributeNames" Then
            Value = "10"
            Value &= "|RtsCurrent_F_Perform_FC_P_Or_FC_P_A"
            Value &= "|RtsCurrent_PERFORM_FC_P_OR_FC_P_A"
            Value &= "|RtsCurrent_MONITOR_T_MIN"
            Value &= "|RtsCurrent_MONITOR_LAST_COUNTING_ACTION"
            Value &= "|RtsBusy"
            Value &= "|RtsCurrent_F_Perform_FC_P_Or_FC_P_A"
            Value &= "|RtsCurrent_PERFORM_FC_P_OR_FC_P_A"
            Value &= "|RtsCurrent_MONITOR_T_MIN"
            Value &= "|RtsCurrent_MONITOR_LAST_COUNTING_ACTION"
            Value &= "|RtsBusy"
        End If

        RetValue = ConversionResult
    End Sub

    ''' <summary>
    ''' Writes a converted value straight into the field. This bypasses entry and exit actions, so
    ''' setting a state this way starts no timer, writes no output and skips the OperatedStates
    ''' bookkeeping. The new state only affects behaviour on the next run-to-completion pass or
    ''' event. An unknown name leaves every field unchanged and returns 0.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Perform_FC_P_Or_FC_P_A)
        Dim ConversionResult As Integer = 0

        If Name = "RtsCurrent_F_Perform_FC_P_Or_FC_P_A" Then
            ConversionResult = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_Perform_FC_P_Or_FC_P_A, Value, "RtsF_Perform_FC_P_Or_FC_P_A_States", GetType(RtsF_Perform_FC_P_Or_FC_P_A_States))
        End If

        If Name = "RtsCurrent_PERFORM_FC_P_OR_FC_P_A" Then
            ConversionResult = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_PERFORM_FC_P_OR_FC_P_A, Value, "RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States", GetType(RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States))
        End If

        If Name = "RtsCurrent_MONITOR_T_MIN" Then
            ConversionResult = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_MONITOR_T_MIN, Value, "RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States", GetType(RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States))
        End If

        If Name = "RtsCurrent_MONITOR_LAST_COUNTING_ACTION" Then
            ConversionResult = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_MONITOR_LAST_COUNTING_ACTION, Value, "RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States", GetType(RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States))
        End If

        If Name = "RtsBusy" Then
            ConversionResult = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))
        End If

        RetValue = ConversionResult
    End Sub

    ''' <summary>
    ''' Pattern shared by every public event handler and both timer handlers: lock RtsBusy and offer
    ''' the event to the active state. Then force RetValue to True so at least one
    ''' RtsRunToCompletion pass runs whether or not the event was taken, and loop until a pass finds
    ''' nothing. Example: a cancel in SWEEPING_TRAIN_DETECTED enters FAILED, and the first loop pass
    ''' moves it to WAITING.
    ''' </summary>
    Public Sub RtsExecute_Cancel()
        Dim RetValue As Boolean = False
        RtsLock(RtsBusy)
        RtsExecute_Cancel_In_F_Perform_FC_P_Or_FC_P_A(RetValue)
        RetValue = True

        While (RetValue)
            RtsRunToCompletion(RetValue)
        End While

        RtsUnlock(RtsBusy)
    End Sub

    Public Sub RtsExecute_Visual_Sweeping_Confirmation()
        Dim RetValue As Boolean = False
        RtsLock(RtsBusy)
        RtsExecute_Visual_Sweeping_Confirmation_In_F_Perform_FC_P_Or_FC_P_A(RetValue)
        RetValue = True

        While (RetValue)
            RtsRunToCompletion(RetValue)
        End While

        RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' The runtime stop repeats the TStop that SMStep has already made, and it happens before the
    ''' lock is taken.
    ''' </summary>
    Private Sub RtsSWEEPING_TRAIN_DETECTED_Timer1()
        RtsStopTimer(RtsAttSWEEPING_TRAIN_DETECTED_Timer1)
        Dim RetValue As Boolean = False
        RtsLock(RtsBusy)
        RtsSWEEPING_TRAIN_DETECTED_Timer1_In_F_Perform_FC_P_Or_FC_P_A(RetValue)
        RetValue = True

        While (RetValue)
            RtsRunToCompletion(RetValue)
        End While

        RtsUnlock(RtsBusy)
    End Sub

    Private Sub RtsWAIITING_FOR_T_MIN_Timer1()
        RtsStopTimer(RtsAttWAIITING_FOR_T_MIN_Timer1)
        Dim RetValue As Boolean = False
        RtsLock(RtsBusy)
        RtsWAIITING_FOR_T_MIN_Timer1_In_F_Perform_FC_P_Or_FC_P_A(RetValue)
        RetValue = True

        While (RetValue)
            RtsRunToCompletion(RetValue)
        End While

        RtsUnlock(RtsBusy)
    End Sub

    Public Sub RtsConfirm_Acknowledgement()
        Dim RetValue As Boolean = False
        RtsLock(RtsBusy)
        RtsConfirm_Acknowledgement_In_F_Perform_FC_P_Or_FC_P_A(RetValue)
        RetValue = True

        While (RetValue)
            RtsRunToCompletion(RetValue)
        End While

        RtsUnlock(RtsBusy)
    End Sub

    Public Sub RtsExecute_FC_P()
        Dim RetValue As Boolean = False
        RtsLock(RtsBusy)
        RtsExecute_FC_P_In_F_Perform_FC_P_Or_FC_P_A(RetValue)
        RetValue = True

        While (RetValue)
            RtsRunToCompletion(RetValue)
        End While

        RtsUnlock(RtsBusy)
    End Sub

    Public Sub RtsExecute_FC_P_A()
        Dim RetValue As Boolean = False
        RtsLock(RtsBusy)
        RtsExecute_FC_P_A_In_F_Perform_FC_P_Or_FC_P_A(RetValue)
        RetValue = True

        While (RetValue)
            RtsRunToCompletion(RetValue)
        End While

        RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Cancel is accepted in any PERFORM_FC_P_OR_FC_P_A substate, including
    ''' WAITING_FOR_ACKNOWLEDGEMENT. In WAITING it is ignored and RetValue is False.
    ''' </summary>
    Private Sub RtsExecute_Cancel_In_F_Perform_FC_P_Or_FC_P_A(ByRef RetValue As Boolean)
        If RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A Then
            RtsExit_PERFORM_FC_P_OR_FC_P_A()
            RtsNotify(Me, NotifyEnum.Transition, "6615f168-f0c0-4903-babe-be8fc39fac19", 0)
            cOp6_Report_Process_Canceled()
            RtsEnter_FAILED()
            RetValue = True
        Else
            RetValue = False

            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Nested dispatch: each level checks its own region and passes the event down. It returns True
    ''' only if a lower level took the event.
    ''' </summary>
    Private Sub RtsExecute_Visual_Sweeping_Confirmation_In_F_Perform_FC_P_Or_FC_P_A(ByRef RetValue As Boolean)
        If RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A Then
            RtsExecute_Visual_Sweeping_Confirmation_In_PERFORM_FC_P_OR_FC_P_A(RetValue)

            If RetValue Then
                RetValue = True

                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    ''' <summary>
    ''' A maintainer confirmation skips the whole counting phase, going from
    ''' WAITING_FOR_SWEEPING_TRAIN straight to SUCCESSFUL_SWEEPING, so no timer is started. In any
    ''' other substate, including SWEEPING_TRAIN_DETECTED, the confirmation is ignored.
    ''' </summary>
    Private Sub RtsExecute_Visual_Sweeping_Confirmation_In_PERFORM_FC_P_OR_FC_P_A(ByRef RetValue As Boolean)
        If RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN Then
            RtsExit_WAITING_FOR_SWEEPING_TRAIN()
            RtsNotify(Me, NotifyEnum.Transition, "8104571a-5222-4be2-83bb-3b449ba41d70", 0)
            p86out.SendEvent(New Change_Trigger(ChangeTrigger.CommandFromMaintainer))
            RtsEnter_SUCCESSFUL_SWEEPING()
            RetValue = True
        Else
            RetValue = False

            Exit Sub
        End If
    End Sub

    Private Sub RtsSWEEPING_TRAIN_DETECTED_Timer1_In_F_Perform_FC_P_Or_FC_P_A(ByRef RetValue As Boolean)
        If RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A Then
            RtsSWEEPING_TRAIN_DETECTED_Timer1_In_PERFORM_FC_P_OR_FC_P_A(RetValue)

            If RetValue Then
                RetValue = True

                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    ''' <summary>
    ''' Only SWEEPING_TRAIN_DETECTED reacts to t_max expiry. The Change_Trigger is sent after the
    ''' reason, and the handler's loop then leads FAILED to WAITING.
    ''' </summary>
    Private Sub RtsSWEEPING_TRAIN_DETECTED_Timer1_In_PERFORM_FC_P_OR_FC_P_A(ByRef RetValue As Boolean)
        If RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED Then
            RtsExit_PERFORM_FC_P_OR_FC_P_A()
            RtsNotify(Me, NotifyEnum.Transition, "0dfb22ab-4f4b-414e-9965-2cd45ec47798", 0)
            cOp3_Report_Timeout_t_Max()
            p86out.SendEvent(New Change_Trigger(ChangeTrigger.InternalTrigger))
            RtsEnter_FAILED()
            RetValue = True
        Else
            RetValue = False

            Exit Sub
        End If
    End Sub

    Private Sub RtsWAIITING_FOR_T_MIN_Timer1_In_F_Perform_FC_P_Or_FC_P_A(ByRef RetValue As Boolean)
        If RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A Then
            RtsWAIITING_FOR_T_MIN_Timer1_In_PERFORM_FC_P_OR_FC_P_A(RetValue)

            If RetValue Then
                RetValue = True

                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    Private Sub RtsWAIITING_FOR_T_MIN_Timer1_In_PERFORM_FC_P_OR_FC_P_A(ByRef RetValue As Boolean)
        If RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED Then
            RtsWAIITING_FOR_T_MIN_Timer1_In_SWEEPING_TRAIN_DETECTED(RetValue)

            If RetValue Then
                RetValue = True

                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    ''' <summary>
    ''' Orthogonal-region dispatch: the event is offered to each region of SWEEPING_TRAIN_DETECTED
    ''' and the results are ORed. Only MONITOR_T_MIN has a t_min transition, so there is a single
    ''' branch.
    ''' </summary>
    Private Sub RtsWAIITING_FOR_T_MIN_Timer1_In_SWEEPING_TRAIN_DETECTED(ByRef RetValue As Boolean)
        Dim Branch1 As Boolean = False
        RtsWAIITING_FOR_T_MIN_Timer1_In_MONITOR_T_MIN(Branch1)
        RetValue = RetValue Or Branch1

        If RetValue Then
            Exit Sub
        End If

        RetValue = False
    End Sub

    ''' <summary>
    ''' The exit stops the t_min timer before T_MIM_EXPIRED is entered, and no other code restarts
    ''' it until WAIITING_FOR_T_MIN is entered again.
    ''' </summary>
    Private Sub RtsWAIITING_FOR_T_MIN_Timer1_In_MONITOR_T_MIN(ByRef RetValue As Boolean)
        If RtsCurrent_MONITOR_T_MIN = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_WAIITING_FOR_T_MIN Then
            RtsExit_WAIITING_FOR_T_MIN()
            RtsNotify(Me, NotifyEnum.Transition, "8f9a127e-fa67-43e4-b311-3ff3c915d89e", 0)
            RtsEnter_T_MIM_EXPIRED()
            RetValue = True
        Else
            RetValue = False

            Exit Sub
        End If
    End Sub

    Private Sub RtsConfirm_Acknowledgement_In_F_Perform_FC_P_Or_FC_P_A(ByRef RetValue As Boolean)
        If RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_PERFORM_FC_P_OR_FC_P_A Then
            RtsConfirm_Acknowledgement_In_PERFORM_FC_P_OR_FC_P_A(RetValue)

            If RetValue Then
                RetValue = True

                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    ''' <summary>
    ''' Ends an FC-P-A process. Execute_FC goes out on p4out only after the acknowledgement, with
    ''' d18out already cleared by the exit. In any other substate the acknowledgement is ignored.
    ''' </summary>
    Private Sub RtsConfirm_Acknowledgement_In_PERFORM_FC_P_OR_FC_P_A(ByRef RetValue As Boolean)
        If RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_ACKNOWLEDGEMENT Then
            RtsExit_PERFORM_FC_P_OR_FC_P_A()
            RtsNotify(Me, NotifyEnum.Transition, "ffb7b67c-0606-4157-a579-de796bf74be3", 0)
            p4out.SendEvent(New Execute_FC)
            RtsEnter_WAITING()
            RetValue = True
        Else
            RetValue = False

            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Accepted only in WAITING; during a running process the command is dropped without a report.
    ''' Mem_Last_Command is set before PERFORM_FC_P_OR_FC_P_A is entered, so that later reports and
    ''' the SUCCESSFUL_SWEEPING guards see the new command.
    ''' </summary>
    Private Sub RtsExecute_FC_P_In_F_Perform_FC_P_Or_FC_P_A(ByRef RetValue As Boolean)
        If RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_WAITING Then
            RtsExit_WAITING()
            RtsNotify(Me, NotifyEnum.Transition, "2f8c0f56-45cf-47af-8c67-c35f82461d9a", 0)
            Mem_Last_Command = "FC-P"
            RtsDefault_PERFORM_FC_P_OR_FC_P_A()
            RetValue = True
        Else
            RetValue = False

            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same as the FC-P handler except for the stored command, which later routes
    ''' SUCCESSFUL_SWEEPING to WAITING_FOR_ACKNOWLEDGEMENT instead of ending at once.
    ''' </summary>
    Private Sub RtsExecute_FC_P_A_In_F_Perform_FC_P_Or_FC_P_A(ByRef RetValue As Boolean)
        If RtsCurrent_F_Perform_FC_P_Or_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_A_States_WAITING Then
            RtsExit_WAITING()
            RtsNotify(Me, NotifyEnum.Transition, "0f3d955c-afbb-4ac8-b51f-b66e762612ee", 0)
            Mem_Last_Command = "FC-P-A"
            RtsDefault_PERFORM_FC_P_OR_FC_P_A()
            RetValue = True
        Else
            RetValue = False

            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The ExitSSOf helpers record the exited state in OperatedStates. For composite states they
    ''' also exit the active child and reset the child region to NotIn; for leaf states they make
    ''' only the record.
    ''' </summary>
    Private Sub RtsExitSSOf_FAILED()
        If Not OperatedStates.Contains("a96912de-7828-4469-97e7-0cb78388985f|") Then
            OperatedStates &= "a96912de-7828-4469-97e7-0cb78388985f|"
        End If
    End Sub

    Private Sub RtsExitSSOf_PERFORM_FC_P_OR_FC_P_A()
        If Not OperatedStates.Contains("a7ce1b6c-d82f-4223-ab8d-22d34404d9f5|") Then
            OperatedStates &= "a7ce1b6c-d82f-4223-ab8d-22d34404d9f5|"
        End If

        Select Case (RtsCurrent_PERFORM_FC_P_OR_FC_P_A)
            Case RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_SWEEPING_TRAIN
                RtsExit_WAITING_FOR_SWEEPING_TRAIN()
            Case RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SWEEPING_TRAIN_DETECTED
                RtsExit_SWEEPING_TRAIN_DETECTED()
            Case RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_WAITING_FOR_ACKNOWLEDGEMENT
                RtsExit_WAITING_FOR_ACKNOWLEDGEMENT()
            Case RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_SUCCESSFUL_SWEEPING
                RtsExit_SUCCESSFUL_SWEEPING()
        End Select

        RtsCurrent_PERFORM_FC_P_OR_FC_P_A = RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States.RtsF_Perform_FC_P_Or_FC_P_APERFORM_FC_P_OR_FC_P_A_States_NotIn_PERFORM_FC_P_OR_FC_P_A
    End Sub

    Private Sub RtsExitSSOf_WAITING()
        If Not OperatedStates.Contains("09937dee-9fb7-4059-993b-c5fe810c6bc0|") Then
            OperatedStates &= "09937dee-9fb7-4059-993b-c5fe810c6bc0|"
        End If
    End Sub

    Private Sub RtsExitSSOf_WAITING_FOR_SWEEPING_TRAIN()
        If Not OperatedStates.Contains("46407491-1416-40db-821d-912eb56358dd|") Then
            OperatedStates &= "46407491-1416-40db-821d-912eb56358dd|"
        End If
    End Sub

    ''' <summary>
    ''' Exits both orthogonal regions in a fixed order, MONITOR_T_MIN first and then the counting
    ''' region, and sets each to NotIn.
    ''' </summary>
    Private Sub RtsExitSSOf_SWEEPING_TRAIN_DETECTED()
        If Not OperatedStates.Contains("b4f0a09c-e63a-43d3-9ed7-5241ff24af94|") Then
            OperatedStates &= "b4f0a09c-e63a-43d3-9ed7-5241ff24af94|"
        End If

        Select Case (RtsCurrent_MONITOR_T_MIN)
            Case RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_WAIITING_FOR_T_MIN
                RtsExit_WAIITING_FOR_T_MIN()
            Case RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_T_MIM_EXPIRED
                RtsExit_T_MIM_EXPIRED()
        End Select

        RtsCurrent_MONITOR_T_MIN = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_T_MIN_States_NotIn_MONITOR_T_MIN

        Select Case (RtsCurrent_MONITOR_LAST_COUNTING_ACTION)
            Case RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_INCOMING
                RtsExit_INCOMING()
            Case RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_OUTGOING
                RtsExit_OUTGOING()
        End Select

        RtsCurrent_MONITOR_LAST_COUNTING_ACTION = RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States.RtsF_Perform_FC_P_Or_FC_P_AMONITOR_LAST_COUNTING_ACTION_States_NotIn_MONITOR_LAST_COUNTING_ACTION
    End Sub

    Private Sub RtsExitSSOf_WAITING_FOR_ACKNOWLEDGEMENT()
        If Not OperatedStates.Contains("43c251f6-c9df-46f7-9079-af9eadb5647d|") Then
            OperatedStates &= "43c251f6-c9df-46f7-9079-af9eadb5647d|"
        End If
    End Sub

    Private Sub RtsExitSSOf_SUCCESSFUL_SWEEPING()
        If Not OperatedStates.Contains("e8f0c27b-9bd7-4b9f-8c27-1a9abfd1a774|") Then
            OperatedStates &= "e8f0c27b-9bd7-4b9f-8c27-1a9abfd1a774|"
        End If
    End Sub

    Private Sub RtsExitSSOf_WAIITING_FOR_T_MIN()
        If Not OperatedStates.Contains("42020b87-cf0e-4e3a-a75a-8e9c8a3865dc|") Then
            OperatedStates &= "42020b87-cf0e-4e3a-a75a-8e9c8a3865dc|"
        End If
    End Sub

    Private Sub RtsExitSSOf_T_MIM_EXPIRED()
        If Not OperatedStates.Contains("64866c1b-3a57-4fbd-845b-940f3ebf7d05|") Then
            OperatedStates &= "64866c1b-3a57-4fbd-845b-940f3ebf7d05|"
        End If
    End Sub

    Private Sub RtsExitSSOf_INCOMING()
        If Not OperatedStates.Contains("9ff62f78-b584-4177-a63f-d51e2cf9ed5b|") Then
            OperatedStates &= "9ff62f78-b584-4177-a63f-d51e2cf9ed5b|"
        End If
    End Sub

    Private Sub RtsExitSSOf_OUTGOING()
        If Not OperatedStates.Contains("950a6c27-7308-4b30-86f4-0ba75c02d8e7|") Then
            OperatedStates &= "950a6c27-7308-4b30-86f4-0ba75c02d8e7|"
        End If
    End Sub

    ''' <summary>
    ''' Advances both timers to NewCurrentTime and runs the handler of each one that has elapsed,
    ''' t_max before t_min. Example: if both have elapsed at this step, the t_max handler fails the
    ''' process, whose exit stops the t_min timer. The t_min handler then finds no active
    ''' PERFORM_FC_P_OR_FC_P_A and takes no transition. TTL returns the smallest of 10000 and both
    ''' timers' TimeToLive.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
        Dim RetTTL As Duration = 10000
        CurrentTime = NewCurrentTime
        RtsAttSWEEPING_TRAIN_DETECTED_Timer1.TStep(CurrentTime)
        RtsAttWAIITING_FOR_T_MIN_Timer1.TStep(CurrentTime)
        If RtsAttSWEEPING_TRAIN_DETECTED_Timer1.HasElapsed() Then
            RtsAttSWEEPING_TRAIN_DETECTED_Timer1.TStop()
            RtsSWEEPING_TRAIN_DETECTED_Timer1_CallBack(Me)
        End If
        If RtsAttWAIITING_FOR_T_MIN_Timer1.HasElapsed() Then
            RtsAttWAIITING_FOR_T_MIN_Timer1.TStop()
            RtsWAIITING_FOR_T_MIN_Timer1_CallBack(Me)
        End If
        RetTTL = Duration.MinOf(RetTTL, RtsAttSWEEPING_TRAIN_DETECTED_Timer1.TimeToLive())
        RetTTL = Duration.MinOf(RetTTL, RtsAttWAIITING_FOR_T_MIN_Timer1.TimeToLive())
        TTL = RetTTL
    End Sub

    ''' <summary>
    ''' One simulation step in a fixed order. On the first call only, the initial loop runs from
    ''' NotIn to WAITING; then queued messages are dispatched, the timers advance, and input edges
    ''' are evaluated. Commands therefore see the state left by the previous step, and the change
    ''' pass sees the effects of this step's messages and timer expiries. The CurrentTime parameter
    ''' shadows the field, and SMStep copies it into the field.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)

        If Not SMStarted Then
            Dim CanContinue As Boolean = True
            While (CanContinue)
                RtsRunToCompletion(CanContinue)
            End While
            SMStarted = True
        End If
        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)

        RunChangeEvents()

    End Sub
    ''' <summary>
    ''' Turns input values into rising-edge flags and lets RtsRunToCompletion act on them. First
    ''' each trigger expression is compared with its value from the previous step, OperatedStates is
    ''' cleared and ten change passes run. The values are then stored as the new previous values.
    ''' While DecrementInPorts returns True, triggers are replayed one at a time. Finally all flags
    ''' are cleared.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim TransitionFound As Boolean = False

        Dim TempChgFlg7 As Boolean = T44in_Out_Permitted_Wheel.GetLatchedValue
        ChgFlg7 = EvalTrigger(TempChgFlg7, ChgFlgLast7)
        Dim TempChgFlg2 As Boolean = T39in_Undefined_Pattern.GetLatchedValue
        ChgFlg2 = EvalTrigger(TempChgFlg2, ChgFlgLast2)
        Dim TempChgFlg3 As Boolean = T88in_In_Not_Permitted_Wheel.GetLatchedValue Or T43in_Out_Not_Permitted_Wheel.GetLatchedValue
        ChgFlg3 = EvalTrigger(TempChgFlg3, ChgFlgLast3)
        Dim TempChgFlg6 As Boolean = T44in_Out_Permitted_Wheel.GetLatchedValue
        ChgFlg6 = EvalTrigger(TempChgFlg6, ChgFlgLast6)
        Dim TempChgFlg8 As Boolean = T40in_Sweeping_Successful.GetLatchedValue
        ChgFlg8 = EvalTrigger(TempChgFlg8, ChgFlgLast8)
        Dim TempChgFlg1 As Boolean = D32in_Critical_Failure_TVPS.GetLatchedValue
        ChgFlg1 = EvalTrigger(TempChgFlg1, ChgFlgLast1)
        Dim TempChgFlg4 As Boolean = T42in_In_Permitted_Wheel.GetLatchedValue
        ChgFlg4 = EvalTrigger(TempChgFlg4, ChgFlgLast4)
        Dim TempChgFlg9 As Boolean = T42in_In_Permitted_Wheel.GetLatchedValue
        ChgFlg9 = EvalTrigger(TempChgFlg9, ChgFlgLast9)
        Dim TempChgFlg5 As Boolean = T44in_Out_Permitted_Wheel.GetLatchedValue
        ChgFlg5 = EvalTrigger(TempChgFlg5, ChgFlgLast5)
        Dim TempChgFlg10 As Boolean = T42in_In_Permitted_Wheel.GetLatchedValue Or T44in_Out_Permitted_Wheel.GetLatchedValue
        ChgFlg10 = EvalTrigger(TempChgFlg10, ChgFlgLast10)
        ' Clearing here, after this step's message and timer transitions, lets a state entered by
        ' a command still take a change trigger in this round.
        OperatedStates = ""
        ' Ten passes run regardless of their result. Each pass takes at most one transition, so a
        ' round allows up to ten, change-triggered or completion. Example: a Sweeping_Successful
        ' edge in OUTGOING under FC-P enters SUCCESSFUL_SWEEPING in one pass, and the next pass
        ' leaves for WAITING and sends Execute_FC.
        RtsRunToCompletion(TransitionFound, True)
        RtsRunToCompletion(TransitionFound, True)
        RtsRunToCompletion(TransitionFound, True)
        RtsRunToCompletion(TransitionFound, True)
        RtsRunToCompletion(TransitionFound, True)
        RtsRunToCompletion(TransitionFound, True)
        RtsRunToCompletion(TransitionFound, True)
        RtsRunToCompletion(TransitionFound, True)
        RtsRunToCompletion(TransitionFound, True)
        RtsRunToCompletion(TransitionFound, True)

        ' Stored after the passes, so an expression that stays True in the next step gives no new
        ' edge. It must fall to False for at least one step before it can trigger again.
        ChgFlgLast7 = TempChgFlg7
        ChgFlgLast2 = TempChgFlg2
        ChgFlgLast3 = TempChgFlg3
        ChgFlgLast6 = TempChgFlg6
        ChgFlgLast8 = TempChgFlg8
        ChgFlgLast1 = TempChgFlg1
        ChgFlgLast4 = TempChgFlg4
        ChgFlgLast9 = TempChgFlg9
        ChgFlgLast5 = TempChgFlg5
        ChgFlgLast10 = TempChgFlg10

        ' Each iteration reads every expression once with the ports masked and once unmasked, and
        ' copies the edge flags as they currently stand. A trigger is replayed only if its flag is
        ' set, its unmasked reading is True and its masked reading is False.
        While DecrementInPorts()
            MaskInPorts(True)
            Dim NewChgFlg7 As Boolean = T44in_Out_Permitted_Wheel.GetLatchedValue
            Dim NewChgFlg2 As Boolean = T39in_Undefined_Pattern.GetLatchedValue
            Dim NewChgFlg3 As Boolean = T88in_In_Not_Permitted_Wheel.GetLatchedValue Or T43in_Out_Not_Permitted_Wheel.GetLatchedValue
            Dim NewChgFlg6 As Boolean = T44in_Out_Permitted_Wheel.GetLatchedValue
            Dim NewChgFlg8 As Boolean = T40in_Sweeping_Successful.GetLatchedValue
            Dim NewChgFlg1 As Boolean = D32in_Critical_Failure_TVPS.GetLatchedValue
            Dim NewChgFlg4 As Boolean = T42in_In_Permitted_Wheel.GetLatchedValue
            Dim NewChgFlg9 As Boolean = T42in_In_Permitted_Wheel.GetLatchedValue
            Dim NewChgFlg5 As Boolean = T44in_Out_Permitted_Wheel.GetLatchedValue
            Dim NewChgFlg10 As Boolean = T42in_In_Permitted_Wheel.GetLatchedValue Or T44in_Out_Permitted_Wheel.GetLatchedValue
            MaskInPorts(False)
            Dim continueFlg7 As Boolean = T44in_Out_Permitted_Wheel.GetLatchedValue
            Dim continueFlg2 As Boolean = T39in_Undefined_Pattern.GetLatchedValue
            Dim continueFlg3 As Boolean = T88in_In_Not_Permitted_Wheel.GetLatchedValue Or T43in_Out_Not_Permitted_Wheel.GetLatchedValue
            Dim continueFlg6 As Boolean = T44in_Out_Permitted_Wheel.GetLatchedValue
            Dim continueFlg8 As Boolean = T40in_Sweeping_Successful.GetLatchedValue
            Dim continueFlg1 As Boolean = D32in_Critical_Failure_TVPS.GetLatchedValue
            Dim continueFlg4 As Boolean = T42in_In_Permitted_Wheel.GetLatchedValue
            Dim continueFlg9 As Boolean = T42in_In_Permitted_Wheel.GetLatchedValue
            Dim continueFlg5 As Boolean = T44in_Out_Permitted_Wheel.GetLatchedValue
            Dim continueFlg10 As Boolean = T42in_In_Permitted_Wheel.GetLatchedValue Or T44in_Out_Permitted_Wheel.GetLatchedValue
            Dim ExecuteFlg7 As Boolean = ChgFlg7
            Dim ExecuteFlg2 As Boolean = ChgFlg2
            Dim ExecuteFlg3 As Boolean = ChgFlg3
            Dim ExecuteFlg6 As Boolean = ChgFlg6
            Dim ExecuteFlg8 As Boolean = ChgFlg8
            Dim ExecuteFlg1 As Boolean = ChgFlg1
            Dim ExecuteFlg4 As Boolean = ChgFlg4
            Dim ExecuteFlg9 As Boolean = ChgFlg9
            Dim ExecuteFlg5 As Boolean = ChgFlg5
            Dim ExecuteFlg10 As Boolean = ChgFlg10
            'Check Priorities
            If ExecuteFlg7 And continueFlg7 And Not NewChgFlg7 Then
                ChgFlg7 = True
                ChgFlg2 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg8 = False
                ChgFlg1 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg5 = False
                ChgFlg10 = False
                OperatedStates = ""
                RtsRunToCompletion(TransitionFound, True)
            End If
            If ExecuteFlg2 And continueFlg2 And Not NewChgFlg2 Then
                ChgFlg7 = False
                ChgFlg2 = True
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg8 = False
                ChgFlg1 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg5 = False
                ChgFlg10 = False
                OperatedStates = ""
                RtsRunToCompletion(TransitionFound, True)
            End If
            If ExecuteFlg3 And continueFlg3 And Not NewChgFlg3 Then
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg3 = True
                ChgFlg6 = False
                ChgFlg8 = False
                ChgFlg1 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg5 = False
                ChgFlg10 = False
                OperatedStates = ""
                RtsRunToCompletion(TransitionFound, True)
            End If
            If ExecuteFlg6 And continueFlg6 And Not NewChgFlg6 Then
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg3 = False
                ChgFlg6 = True
                ChgFlg8 = False
                ChgFlg1 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg5 = False
                ChgFlg10 = False
                OperatedStates = ""
                RtsRunToCompletion(TransitionFound, True)
            End If
            If ExecuteFlg8 And continueFlg8 And Not NewChgFlg8 Then
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg8 = True
                ChgFlg1 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg5 = False
                ChgFlg10 = False
                OperatedStates = ""
                RtsRunToCompletion(TransitionFound, True)
            End If
            If ExecuteFlg1 And continueFlg1 And Not NewChgFlg1 Then
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg8 = False
                ChgFlg1 = True
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg5 = False
                ChgFlg10 = False
                OperatedStates = ""
                RtsRunToCompletion(TransitionFound, True)
            End If
            If ExecuteFlg4 And continueFlg4 And Not NewChgFlg4 Then
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg8 = False
                ChgFlg1 = False
                ChgFlg4 = True
                ChgFlg9 = False
                ChgFlg5 = False
                ChgFlg10 = False
                OperatedStates = ""
                RtsRunToCompletion(TransitionFound, True)
            End If
            If ExecuteFlg9 And continueFlg9 And Not NewChgFlg9 Then
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg8 = False
                ChgFlg1 = False
                ChgFlg4 = False
                ChgFlg9 = True
                ChgFlg5 = False
                ChgFlg10 = False
                OperatedStates = ""
                RtsRunToCompletion(TransitionFound, True)
            End If
            If ExecuteFlg5 And continueFlg5 And Not NewChgFlg5 Then
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg8 = False
                ChgFlg1 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg5 = True
                ChgFlg10 = False
                OperatedStates = ""
                RtsRunToCompletion(TransitionFound, True)
            End If
            If ExecuteFlg10 And continueFlg10 And Not NewChgFlg10 Then
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg3 = False
                ChgFlg6 = False
                ChgFlg8 = False
                ChgFlg1 = False
                ChgFlg4 = False
                ChgFlg9 = False
                ChgFlg5 = False
                ChgFlg10 = True
                OperatedStates = ""
                RtsRunToCompletion(TransitionFound, True)
            End If

        End While
        ' Cleared so that no edge carries into later passes. RtsRunToCompletion reads these fields
        ' directly, and the handlers' loops do not reset them.
        ChgFlg7 = False
        ChgFlg2 = False
        ChgFlg3 = False
        ChgFlg6 = False
        ChgFlg8 = False
        ChgFlg1 = False
        ChgFlg4 = False
        ChgFlg9 = False
        ChgFlg5 = False
        ChgFlg10 = False
    End Sub


    ''' <summary>
    ''' Gate for change-triggered transitions. It returns True only when called from a change pass,
    ''' the edge flag is True, and ThisState's identifier with its trailing pipe is not yet in
    ''' OperatedStates.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        SenseTrigger = False
        If (ChangeEventActive) Then
            ' OperatedStates holds every state entered or exited since the current change pass
            ' began. A state touched by an earlier transition in the same pass therefore cannot
            ' also take a change-triggered transition. Example: the In_Permitted_Wheel edge that
            ' moves WAITING_FOR_SWEEPING_TRAIN into SWEEPING_TRAIN_DETECTED enters INCOMING.
            ' INCOMING was just entered, so no other edge in that same pass moves the counting
            ' region out of it.
            If Not OperatedStates.Contains(ThisState + "|") Then
                If ExprValue Then
                    SenseTrigger = True
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Rising-edge test: (True, False) gives True; (True, True), (False, True) and (False, False)
    ''' give False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        EvalTrigger = False
        If ExprValue And Not LastExprValue Then
            EvalTrigger = True
        End If
    End Function

    ''' <summary>
    ''' Or, unlike OrElse, evaluates both operands, so every input port's Decrement is called each
    ''' time even after one has returned True. The result is True if any of them returned True.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        DecrementInPorts = False
        DecrementInPorts = DecrementInPorts Or D30in_Con_t_Max_FC_P_or_FC_P_A.Decrement
        DecrementInPorts = DecrementInPorts Or D31in_Con_t_Min_FC_P_or_FC_P_A.Decrement
        DecrementInPorts = DecrementInPorts Or D32in_Critical_Failure_TVPS.Decrement
        DecrementInPorts = DecrementInPorts Or p8in.Decrement
        DecrementInPorts = DecrementInPorts Or T39in_Undefined_Pattern.Decrement
        DecrementInPorts = DecrementInPorts Or T40in_Sweeping_Successful.Decrement
        DecrementInPorts = DecrementInPorts Or T42in_In_Permitted_Wheel.Decrement
        DecrementInPorts = DecrementInPorts Or T43in_Out_Not_Permitted_Wheel.Decrement
        DecrementInPorts = DecrementInPorts Or T44in_Out_Permitted_Wheel.Decrement
        DecrementInPorts = DecrementInPorts Or T88in_In_Not_Permitted_Wheel.Decrement
    End Function
    ''' <summary>
    ''' Applies the same mask setting to all ten input ports, including the duration ports and p8in,
    ''' which no trigger expression reads.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)
        D30in_Con_t_Max_FC_P_or_FC_P_A.Mask(What)
        D31in_Con_t_Min_FC_P_or_FC_P_A.Mask(What)
        D32in_Critical_Failure_TVPS.Mask(What)
        p8in.Mask(What)
        T39in_Undefined_Pattern.Mask(What)
        T40in_Sweeping_Successful.Mask(What)
        T42in_In_Permitted_Wheel.Mask(What)
        T43in_Out_Not_Permitted_Wheel.Mask(What)
        T44in_Out_Permitted_Wheel.Mask(What)
        T88in_In_Not_Permitted_Wheel.Mask(What)
    End Sub
    ''' <summary>
    ''' Overridable: SMQueueStep drains whatever queue this returns, so an override changes where
    ''' this machine's messages come from.
    ''' </summary>
    Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
        GetQueue = TheQueue
    End Function
    ''' <summary>
    ''' Maps message ids to handlers: 1 Execute_Cancel, 7 Execute_Visual_Sweeping_Confirmation, 10
    ''' Confirm_Acknowledgement, 37 Execute_FC_P, 48 Execute_FC_P_A. Other ids are ignored.
    ''' </summary>
    Protected Class F_Perform_FC_P_Or_FC_P_ASMQueue
        Inherits SMQueue
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim Instance As F_Perform_FC_P_Or_FC_P_A = Target
            ' Sender is set before the handler runs and keeps the sender of the last dispatched
            ' message.
            Instance.Sender = Msg.GetSender()
            Select Case (Msg.GetId())
                Case 1
                    ' The conversion to the message class raises an invalid-cast exception, before
                    ' the handler is called, if a message with this id is of another class.
                    Dim TheMessage As Execute_Cancel = Msg
                    Instance.RtsExecute_Cancel()
                Case 7
                    Dim TheMessage As Execute_Visual_Sweeping_Confirmation = Msg
                    Instance.RtsExecute_Visual_Sweeping_Confirmation()
                Case 10
                    Dim TheMessage As Confirm_Acknowledgement = Msg
                    Instance.RtsConfirm_Acknowledgement()
                Case 37
                    Dim TheMessage As Execute_FC_P = Msg
                    Instance.RtsExecute_FC_P()
                Case 48
                    Dim TheMessage As Execute_FC_P_A = Msg
                    Instance.RtsExecute_FC_P_A()
            End Select
        End Sub
    End Class

    Public Class TypeConverter
        Inherits TypeConverterBase

    End Class
End Class
End Namespace
