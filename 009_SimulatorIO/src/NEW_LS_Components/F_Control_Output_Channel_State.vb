' Simulates one output channel as a state machine with three parallel regions: a free-running
' flash cycle of timed ON and OFF phases, a region driving the ROC output, and a region that picks
' an equivalent, antivalent or unconfigured VOC path from the channel type. Rising edges of the
' required state, global switch-off and disturbance conditions move each output, mostly through
' delay states timed by the activation delays. After SMGInitialize, each SMQueueStep enters the
' machine once, drains the queue, fires expired timers and then evaluates input changes. Entries
' and exits go to the notifier and SimCore and into OperatedStates.
Imports System.ComponentModel

Imports SMSupport
Imports SySimFWK
Imports SimSupport


Namespace NEW_LS_Components
    ''' <summary>
    ''' Hidden from the designer toolbox by ToolboxItem(False). SMQueued is satisfied through
    ''' GetQueue, which SMQueueStep uses to drain messages; the machine itself is driven through
    ''' SMGInitialize, SMQueueStep and the two public flash-step methods.
    ''' </summary>
    <ToolboxItem(False)> Public Class F_Control_Output_Channel_State
        Implements SMSupport.SMQueued

#Region "State Chart Variables"
        'Input Ports Declaration
        Protected d9in_Monitored_Disturbance_State As OInputPort(Of String)

        ''' <summary>
        ''' Semaphore held by both public flash steps and all eight timer handlers for one dispatch
        ''' plus its completion loop, and by SMGInitialize while it resets the state fields. It is
        ''' created in SMGInitialize, so no dispatch may run before that call. The attribute
        ''' accessors also expose it by name.
        ''' </summary>
        Private RtsBusy As SMSupport.RtsSemaphore
        ''' <summary>
        ''' Outermost level. Value 0 is the one real state that holds the three parallel regions;
        ''' NotIn takes the next value, 1, and means the machine has not been entered. A field of
        ''' this type starts at 0, so SMGInitialize must set NotIn or the default entry in
        ''' RtsRunToCompletion never runs.
        ''' </summary>
        Enum RtsF_Control_Output_Channel_State_States As Integer
            RtsF_Control_Output_Channel_State_States_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES = 0
            RtsF_Control_Output_Channel_State_States_NotIn_F_Control_Output_Channel_State
        End Enum
        ''' <summary>
        ''' RtsRunToCompletion takes the default entry only while this equals NotIn, and every event
        ''' dispatcher ignores its event unless it equals SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES.
        ''' </summary>
        Private RtsCurrent_F_Control_Output_Channel_State As RtsF_Control_Output_Channel_State_States
        ''' <summary>
        ''' Phases of the flash region. ON_CYCLE and OFF_CYCLE alternate on their own timers
        ''' whatever the required state is; NotIn takes the value 2 and is set only before the first
        ''' entry or when the outer state is left.
        ''' </summary>
        Enum RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States As Integer
            RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States_ON_CYCLE = 0
            RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States_OFF_CYCLE = 1
            RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States_NotIn_CONTROLLING_FLASHING_CYCLE
        End Enum
        ''' <summary>
        ''' Exit procedures leave this field unchanged, so between an exit call and the following
        ''' entry call it still names the phase being left.
        ''' </summary>
        Private RtsCurrent_CONTROLLING_FLASHING_CYCLE As RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States
        ''' <summary>
        ''' Times the ON phase, period times duty-cycle percent; started by RtsEnter_ON_CYCLE and
        ''' stopped by RtsExit_ON_CYCLE or on expiry.
        ''' </summary>
        Private RtsAttON_CYCLE_Timer1 As SMSupport.RtsTimer
        ''' <summary>
        ''' Times the OFF phase, the remainder of the period; started by RtsEnter_OFF_CYCLE.
        ''' </summary>
        Private RtsAttOFF_CYCLE_Timer1 As SMSupport.RtsTimer
        ''' <summary>
        ''' States of the region that drives D1out_State_ROC. The two WAITING states hold a pending
        ''' switch for the configured activation delay and can be abandoned by change events before
        ''' their timers expire; NotIn takes the value 4.
        ''' </summary>
        Enum RtsF_Control_Output_Channel_StateSWITCHING_ROC_States As Integer
            RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_ROC_SWITCHED_OFF = 0
            RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_ROC_SWITCHED_ON = 1
            RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_WAITING_TO_SWITCH_OFF_AFTER_DELAY = 2
            RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_WAITING_TO_SWITCH_ON_AFTER_DELAY = 3
            RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_NotIn_SWITCHING_ROC
        End Enum
        ''' <summary>
        ''' Value 0 is ROC_SWITCHED_OFF, so before SMGInitialize the field already reads as switched
        ''' off without that state's entry action having run.
        ''' </summary>
        Private RtsCurrent_SWITCHING_ROC As RtsF_Control_Output_Channel_StateSWITCHING_ROC_States
        ''' <summary>
        ''' Delay for a pending ROC switch-off, started with D6in_Con_t_Activation_Delay_OFF and
        ''' stopped when WAITING_TO_SWITCH_OFF_AFTER_DELAY is left.
        ''' </summary>
        Private RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_Timer1 As SMSupport.RtsTimer
        ''' <summary>
        ''' Delay for a pending ROC switch-on, started with D5in_Con_t_Activation_Delay_ON and
        ''' stopped when WAITING_TO_SWITCH_ON_AFTER_DELAY is left.
        ''' </summary>
        Private RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_Timer1 As SMSupport.RtsTimer
        ''' <summary>
        ''' States of the region that drives D2out_State_VOC. CHANNEL_CONFIGURATION is left once
        ''' D4in_Con_Channel_Type reads SINGLE, ANTIVALENT or EQUIVALENT; members ending in _E
        ''' belong to the EQUIVALENT path and those ending in _A to the ANTIVALENT path, and no
        ''' transition links the two paths. NotIn takes the value 10.
        ''' </summary>
        Enum RtsF_Control_Output_Channel_StateSWITCHING_VOC_States As Integer
            RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_CHANNEL_CONFIGURATION = 0
            RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_NOT_CONFIGURED = 1
            RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_OFF_EQUIVALENT = 2
            RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_ON_EQUIVALENT = 3
            RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_OFF_ANTIVALENT = 4
            RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_ON_ANTIVALENT = 5
            RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_OFF_AFTER_DELAY_E = 6
            RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_OFF_AFTER_DELAY_A = 7
            RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_ON_AFTER_DELAY_A = 8
            RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_ON_AFTER_DELAY_E = 9
            RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_NotIn_SWITCHING_VOC
        End Enum
        ''' <summary>
        ''' VOC_NOT_CONFIGURED has no outgoing transition in RtsRunToCompletion or in any event
        ''' dispatcher, so a SINGLE channel stays there until the whole outer state is left.
        ''' </summary>
        Private RtsCurrent_SWITCHING_VOC As RtsF_Control_Output_Channel_StateSWITCHING_VOC_States
        ''' <summary>
        ''' One delay timer per VOC waiting state: both OFF timers take
        ''' D6in_Con_t_Activation_Delay_OFF and both ON timers D5in_Con_t_Activation_Delay_ON, each
        ''' started by its state's entry and stopped by its exit.
        ''' </summary>
        Private RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_E_Timer1 As SMSupport.RtsTimer
        Private RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_A_Timer1 As SMSupport.RtsTimer
        Private RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_A_Timer1 As SMSupport.RtsTimer
        Private RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_E_Timer1 As SMSupport.RtsTimer

        ''' <summary>
        ''' Shared trampolines that SMStep calls for an elapsed timer; each forwards to the instance
        ''' handler of the same timer, which does the locking, dispatch and completion loop. The
        ''' instance is passed ByRef but only read.
        ''' </summary>
        Private Shared Sub RtsON_CYCLE_Timer1_CallBack(ByRef pInstance As F_Control_Output_Channel_State)
            pInstance.RtsON_CYCLE_Timer1()
        End Sub
        Private Shared Sub RtsOFF_CYCLE_Timer1_CallBack(ByRef pInstance As F_Control_Output_Channel_State)
            pInstance.RtsOFF_CYCLE_Timer1()
        End Sub

        ''' <summary>
        ''' ROC delay trampolines: the OFF-delay path ends in ROC_SWITCHED_OFF and the ON-delay path
        ''' in ROC_SWITCHED_ON.
        ''' </summary>
        Private Shared Sub RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_Timer1_CallBack(ByRef pInstance As F_Control_Output_Channel_State)
            pInstance.RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_Timer1()
        End Sub
        Private Shared Sub RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_Timer1_CallBack(ByRef pInstance As F_Control_Output_Channel_State)
            pInstance.RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_Timer1()
        End Sub
        ''' <summary>
        ''' VOC delay trampolines. Expiry of the _A OFF delay leads to VOC_SWITCHED_ON_ANTIVALENT
        ''' and of the _A ON delay to VOC_SWITCHED_OFF_ANTIVALENT, the reverse of the _E pair.
        ''' </summary>
        Private Shared Sub RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_E_Timer1_CallBack(ByRef pInstance As F_Control_Output_Channel_State)
            pInstance.RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_E_Timer1()
        End Sub
        Private Shared Sub RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_A_Timer1_CallBack(ByRef pInstance As F_Control_Output_Channel_State)
            pInstance.RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_A_Timer1()
        End Sub
        Private Shared Sub RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_A_Timer1_CallBack(ByRef pInstance As F_Control_Output_Channel_State)
            pInstance.RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_A_Timer1()
        End Sub
        Private Shared Sub RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_E_Timer1_CallBack(ByRef pInstance As F_Control_Output_Channel_State)
            pInstance.RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_E_Timer1()
        End Sub

        ''' <summary>
        ''' Each change trigger N has two fields: ChgFlgLastN holds its condition's value at the end
        ''' of the previous RunChangeEvents, and ChgFlgN is True only for a rising edge found in the
        ''' current call. Both start False, so a condition already true at the first RunChangeEvents
        ''' counts as a rising edge; a required state of Switched_On at start, for example, sets
        ''' ChgFlg3 and starts the ROC switch-on delay.
        ''' </summary>
        Private ChgFlgLast5 As Boolean
        Private ChgFlg5 As Boolean
        Private ChgFlgLast18 As Boolean
        Private ChgFlg18 As Boolean
        Private ChgFlgLast21 As Boolean
        Private ChgFlg21 As Boolean
        Private ChgFlgLast17 As Boolean
        Private ChgFlg17 As Boolean
        Private ChgFlgLast22 As Boolean
        Private ChgFlg22 As Boolean
        Private ChgFlgLast23 As Boolean
        Private ChgFlg23 As Boolean
        Private ChgFlgLast10 As Boolean
        Private ChgFlg10 As Boolean
        Private ChgFlgLast8 As Boolean
        Private ChgFlg8 As Boolean
        Private ChgFlgLast6 As Boolean
        Private ChgFlg6 As Boolean
        Private ChgFlgLast13 As Boolean
        Private ChgFlg13 As Boolean
        Private ChgFlgLast14 As Boolean
        Private ChgFlg14 As Boolean
        Private ChgFlgLast16 As Boolean
        Private ChgFlg16 As Boolean
        Private ChgFlgLast1 As Boolean
        Private ChgFlg1 As Boolean
        Private ChgFlgLast2 As Boolean
        Private ChgFlg2 As Boolean
        Private ChgFlgLast3 As Boolean
        Private ChgFlg3 As Boolean
        Private ChgFlgLast9 As Boolean
        Private ChgFlg9 As Boolean
        Private ChgFlgLast11 As Boolean
        Private ChgFlg11 As Boolean
        Private ChgFlgLast20 As Boolean
        Private ChgFlg20 As Boolean
        Private ChgFlgLast12 As Boolean
        Private ChgFlg12 As Boolean
        Private ChgFlgLast7 As Boolean
        Private ChgFlg7 As Boolean
        Private ChgFlgLast4 As Boolean
        Private ChgFlg4 As Boolean
        Private ChgFlgLast19 As Boolean
        Private ChgFlg19 As Boolean
        Private ChgFlgLast15 As Boolean
        Private ChgFlg15 As Boolean
        ''' <summary>
        ''' Simulation time of the latest SMStep; entry procedures pass it to RtsStartTimer as the
        ''' start time of each delay or phase timer.
        ''' </summary>
        Private CurrentTime As SMSupport.Time
        Const TickDivider As Single = 0.05
        ''' <summary>
        ''' Pipe-terminated list of state ids entered or exited since the start of the current
        ''' change pass. SenseTrigger refuses a change transition out of any state listed here;
        ''' entries and exits made outside a pass also append ids, but RunChangeEvents empties the
        ''' list before each pass.
        ''' </summary>
        Private OperatedStates As String = ""
        ''' <summary>
        ''' Set once SMQueueStep's first call has run the default entry, so that entry happens only
        ''' once per instance.
        ''' </summary>
        Private SMStarted As Boolean
        ''' <summary>
        ''' Sender of the message being dispatched, written by
        ''' F_Control_Output_Channel_StateSMQueue.DispatchOne.
        ''' </summary>
        Protected Sender As Object
        ''' <summary>
        ''' Per-instance message queue returned by GetQueue and drained at each SMQueueStep.
        ''' </summary>
        Private TheQueue As New F_Control_Output_Channel_StateSMQueue
        ''' <summary>
        ''' Every entry procedure reports the entered state's id and full path through EnterState on
        ''' this object, so it must be assigned before the default entry runs.
        ''' </summary>
        Private WithEvents SimCore As OSimDeviceCore


        ''' <summary>
        ''' Receives Switched_Off on entry to ROC_SWITCHED_OFF and Switched_On on entry to
        ''' ROC_SWITCHED_ON; the waiting states leave the previous value in place.
        ''' </summary>
        Protected D1out_State_ROC As OOutputPort(Of String)
        ''' <summary>
        ''' Receives Switched_Off or Switched_On from the four switched VOC states and
        ''' Not_Configured for a SINGLE channel. On the antivalent path Switched_On follows a
        ''' required state of Switched_Off.
        ''' </summary>
        Protected D2out_State_VOC As OOutputPort(Of String)
        ''' <summary>
        ''' Read only while the VOC region is in CHANNEL_CONFIGURATION; once a path is chosen, later
        ''' changes of this port have no effect.
        ''' </summary>
        Protected D4in_Con_Channel_Type As OInputPort(Of String)
        ''' <summary>
        ''' Switch-on delay, passed unchanged as the duration of both the ROC and the VOC switch-on
        ''' waits.
        ''' </summary>
        Protected D5in_Con_t_Activation_Delay_ON As OInputPort(Of Integer)
        ''' <summary>
        ''' Switch-off delay, used the same way for the switch-off waits.
        ''' </summary>
        Protected D6in_Con_t_Activation_Delay_OFF As OInputPort(Of Integer)
        ''' <summary>
        ''' Compared against Switched_On, Switched_Off and Flashing by the change conditions and the
        ''' flash guards; any other value satisfies none of them and moves nothing.
        ''' </summary>
        Protected d3in_Required_Channel_State As OInputPort(Of String)
        ''' <summary>
        ''' While True it blocks every transition out of a switched-off state; a rising edge of it
        ''' (or of Physically_Disturbed) drives switched-on and waiting states to off at once.
        ''' </summary>
        Protected d13in_Switch_Off_Each_Physical_Ouput_Channel As OInputPort(Of Boolean)
        ''' <summary>
        ''' Percentage of the period spent in the ON phase; multiplied by 0.01 when the phase timers
        ''' start.
        ''' </summary>
        Protected D18in_Con_t_Flash_Duty_Cycle As OInputPort(Of Integer)
        ''' <summary>
        ''' Period from which RtsEnter_ON_CYCLE and RtsEnter_OFF_CYCLE derive their phase durations.
        ''' </summary>
        Protected D19in_Con_t_Flash_Period As OInputPort(Of Integer)

#End Region

#Region "UML Public Methods"
        ''' <summary>
        ''' Flash ON step: when the required state is Flashing it moves ROC and VOC to the ON-phase
        ''' pattern, then repeats completion passes. It is called by the OFF-phase expiry and by
        ''' RtsRunToCompletion when Flashing starts during an ON phase, and is public for outside
        ''' callers.
        ''' </summary>
        Public Sub bc1_Flashing_On_Cycle()
            Dim StartTrigger As Boolean = False
            SMSupport.RtsBase.RtsLock(RtsBusy)
            bc1_Flashing_On_Cycle_In_F_Control_Output_Channel_State(StartTrigger)
            ' The dispatch result is overwritten with True, so at least one completion pass runs
            ' even when the event changed nothing.
            StartTrigger = True
            ' Ends once a pass takes no transition; with change events inactive only the
            ' channel-type choice and the default entry can fire here.
            While StartTrigger
                RtsRunToCompletion(StartTrigger)
            End While
            SMSupport.RtsBase.RtsUnlock(RtsBusy)
        End Sub
        ''' <summary>
        ''' Flash OFF step, the counterpart of bc1_Flashing_On_Cycle: called by the ON-phase expiry
        ''' and when Flashing starts during an OFF phase.
        ''' </summary>
        Public Sub bc2_Flashing_Off_Cycle()
            Dim StartTrigger As Boolean = False
            SMSupport.RtsBase.RtsLock(RtsBusy)
            bc2_Flashing_Off_Cycle_In_F_Control_Output_Channel_State(StartTrigger)
            StartTrigger = True
            While StartTrigger
                RtsRunToCompletion(StartTrigger)
            End While
            SMSupport.RtsBase.RtsUnlock(RtsBusy)
        End Sub

#End Region

#Region "State Machine Code Generated"

#Region "States Execution Code Generated"
        ' Run To Completion User Step
        Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
            ' Takes at most one transition per call and reports through RetValue whether it did,
            ' so callers loop until False. Candidates are tried in a fixed priority: flash region,
            ' ROC region, VOC region, then the default entry. A change-triggered transition needs
            ' ChangeEventsActive True, its ChgFlg set and its source state absent from
            ' OperatedStates; with ChangeEventsActive False only the channel-type choice and the
            ' default entry can fire.
            Dim ThisState As String = Nothing
            ' When Flashing becomes required during an OFF phase, the outputs take the OFF pattern
            ' at once instead of waiting for the next phase change.
            If RtsCurrent_CONTROLLING_FLASHING_CYCLE = RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States.RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States_OFF_CYCLE Then
                ThisState = "a2e31c8c-27e9-4c5d-b92e-14971e505bf8"
                If SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState) Then
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "91a109f0-eb6b-4b9a-98eb-d71e1d8540ea", 0, SimSupport.SimPrimitives.NullString)
                    ' The nested call takes the lock and runs its own completion loop before
                    ' returning. The flag is cleared because this transition leaves OFF_CYCLE
                    ' active and unrecorded, so OperatedStates would not stop it firing again in a
                    ' later call of the same pass.
                    Call bc2_Flashing_Off_Cycle()
                    ChgFlg2 = False
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' As above for an ON phase: the ON pattern is applied through bc1_Flashing_On_Cycle,
            ' and clearing ChgFlg1 makes it fire once per edge.
            If RtsCurrent_CONTROLLING_FLASHING_CYCLE = RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States.RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States_ON_CYCLE Then
                ThisState = "6de682af-58b3-49f9-a061-a8710b44ebcb"
                If SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState) Then
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "8e8cdfb2-8e7a-4ae6-aa9b-eeb72bc98439", 0, SimSupport.SimPrimitives.NullString)
                    Call bc1_Flashing_On_Cycle()
                    ChgFlg1 = False
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' A rising Switched_On request starts the ROC ON delay, but only while the global
            ' switch-off is False and the disturbance state is exactly Not_Physically_Disturbed. A
            ' disturbance value that is neither that nor Physically_Disturbed blocks switch-on
            ' without forcing anything off.
            If RtsCurrent_SWITCHING_ROC = RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_ROC_SWITCHED_OFF Then
                ThisState = "4b696164-b534-4024-a3c0-64f502e58f5b"
                ' VB And evaluates all three operands, so SenseTrigger runs even when a guard is
                ' false; it changes no state, so the result does not depend on operand order.
                If (Not d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) And (d9in_Monitored_Disturbance_State.GetLatchedValue = "Not_Physically_Disturbed") And SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState) Then
                    RtsExit_ROC_SWITCHED_OFF()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "dad1c12a-8ab4-4639-8065-ef13db22ec01", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_WAITING_TO_SWITCH_ON_AFTER_DELAY()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' A rising switch-off or Physically_Disturbed condition turns the ROC off immediately,
            ' without the OFF delay. This check precedes the ChgFlg5 check below, so when both
            ' edges arrive in one pass the immediate switch-off wins.
            If RtsCurrent_SWITCHING_ROC = RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_ROC_SWITCHED_ON Then
                ThisState = "88fe28b4-978f-40f6-95eb-3d85ec4b3ccb"
                If SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState) Then
                    RtsExit_ROC_SWITCHED_ON()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "e3a6ca39-e2a9-4a86-a7b4-27afbfca94f6", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_ROC_SWITCHED_OFF()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' A rising Switched_Off request starts the OFF delay. Example: with
            ' D6in_Con_t_Activation_Delay_OFF at 500, D1out_State_ROC stays Switched_On for 500
            ' units of the timer's time base before the expiry handler enters ROC_SWITCHED_OFF.
            If RtsCurrent_SWITCHING_ROC = RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_ROC_SWITCHED_ON Then
                ThisState = "88fe28b4-978f-40f6-95eb-3d85ec4b3ccb"
                If SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState) Then
                    RtsExit_ROC_SWITCHED_ON()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "bf66299f-8479-43bf-8558-bea3ac8588be", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_WAITING_TO_SWITCH_OFF_AFTER_DELAY()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' A pending switch-off ends early in ROC_SWITCHED_OFF when the switch-off or
            ' disturbance condition rises; the exit stops the delay timer.
            If RtsCurrent_SWITCHING_ROC = RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_WAITING_TO_SWITCH_OFF_AFTER_DELAY Then
                ThisState = "7c063e60-a623-480b-b1c5-c1bd6157c3e0"
                If SenseTrigger(ChgFlg6, ChangeEventsActive, ThisState) Then
                    Call RtsExit_WAITING_TO_SWITCH_OFF_AFTER_DELAY()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "a848cb3d-2b9f-48a5-9609-a754b8103a3f", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_ROC_SWITCHED_OFF()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' A new Switched_On request during the OFF delay cancels it and returns straight to
            ' ROC_SWITCHED_ON, with no ON delay and no switch-off/disturbance guard.
            If RtsCurrent_SWITCHING_ROC = RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_WAITING_TO_SWITCH_OFF_AFTER_DELAY Then
                ThisState = "7c063e60-a623-480b-b1c5-c1bd6157c3e0"
                If SenseTrigger(ChgFlg7, ChangeEventsActive, ThisState) Then
                    Call RtsExit_WAITING_TO_SWITCH_OFF_AFTER_DELAY()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "ed154165-786a-4258-a06d-4f07ee4cc74a", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_ROC_SWITCHED_ON()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' A pending switch-on is abandoned when the switch-off or disturbance condition rises.
            If RtsCurrent_SWITCHING_ROC = RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_WAITING_TO_SWITCH_ON_AFTER_DELAY Then
                ThisState = "5a2dc894-7f23-4cc4-bebb-b0ba06e6060f"
                If SenseTrigger(ChgFlg8, ChangeEventsActive, ThisState) Then
                    Call RtsExit_WAITING_TO_SWITCH_ON_AFTER_DELAY()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "95a4e967-ae94-4730-bfbe-8b2a11a40ae8", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_ROC_SWITCHED_OFF()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' A Switched_Off request during the ON delay also abandons it; the output never showed
            ' Switched_On, and ROC_SWITCHED_OFF writes Switched_Off again on entry.
            If RtsCurrent_SWITCHING_ROC = RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_WAITING_TO_SWITCH_ON_AFTER_DELAY Then
                ThisState = "5a2dc894-7f23-4cc4-bebb-b0ba06e6060f"
                If SenseTrigger(ChgFlg9, ChangeEventsActive, ThisState) Then
                    Call RtsExit_WAITING_TO_SWITCH_ON_AFTER_DELAY()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "77f0655e-6e90-4786-9bb0-6440e2a91ab1", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_ROC_SWITCHED_OFF()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' Choice on the channel type. These three checks use no change trigger, so they fire
            ' on any completion pass, including the startup loop in SMQueueStep just after the
            ' default entry. If the type matches none of the three strings, the region stays here
            ' and is re-tested on every later pass.
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_CHANNEL_CONFIGURATION Then
                ThisState = "79b6aed2-1169-40d3-9f14-c0bd78ddf13f"
                If D4in_Con_Channel_Type.GetLatchedValue = "SINGLE" Then
                    Call RtsExit_CHANNEL_CONFIGURATION()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "243e2011-9061-45f0-be65-f704822ec243", 0, SimSupport.SimPrimitives.NullString)
                    ' Not_Configured is written on the transition itself; the entry of
                    ' VOC_NOT_CONFIGURED writes nothing.
                    D2out_State_VOC.SetValue("Not_Configured")
                    Call RtsEnter_VOC_NOT_CONFIGURED()
                    RetValue = True
                    Exit Sub
                End If
            End If
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_CHANNEL_CONFIGURATION Then
                ThisState = "79b6aed2-1169-40d3-9f14-c0bd78ddf13f"
                ' An ANTIVALENT channel starts in VOC_SWITCHED_OFF_ANTIVALENT, whose entry writes
                ' Switched_Off.
                If D4in_Con_Channel_Type.GetLatchedValue = "ANTIVALENT" Then
                    Call RtsExit_CHANNEL_CONFIGURATION()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "8714f3c9-0fbc-4230-a24f-03555b4cbee4", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_VOC_SWITCHED_OFF_ANTIVALENT()
                    RetValue = True
                    Exit Sub
                End If
            End If
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_CHANNEL_CONFIGURATION Then
                ThisState = "79b6aed2-1169-40d3-9f14-c0bd78ddf13f"
                ' An EQUIVALENT channel starts in VOC_SWITCHED_OFF_EQUIVALENT, whose entry writes
                ' Switched_Off.
                If D4in_Con_Channel_Type.GetLatchedValue = "EQUIVALENT" Then
                    Call RtsExit_CHANNEL_CONFIGURATION()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "2534bc43-e4ce-4a4e-8803-bb02e315bd0c", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_VOC_SWITCHED_OFF_EQUIVALENT()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' Equivalent switch-on request, under the same guard as the ROC switch-on: starts the
            ' ON delay toward VOC_SWITCHED_ON_EQUIVALENT.
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_OFF_EQUIVALENT Then
                ThisState = "5e7ae9c5-1971-4c44-a38e-ad60a2b118e0"
                If (Not d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) And (d9in_Monitored_Disturbance_State.GetLatchedValue = "Not_Physically_Disturbed") And SenseTrigger(ChgFlg10, ChangeEventsActive, ThisState) Then
                    RtsExit_VOC_SWITCHED_OFF_EQUIVALENT()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "82bcb68b-a692-4206-8eb2-d833fa53f72f", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_WAITING_TO_SWITCH_ON_AFTER_DELAY_E()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' A rising switch-off or disturbance condition turns the equivalent VOC off
            ' immediately; checked before the Switched_Off request below, so it takes priority.
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_ON_EQUIVALENT Then
                ThisState = "ea821393-d51e-4886-82ad-c21b1e0005e9"
                If SenseTrigger(ChgFlg11, ChangeEventsActive, ThisState) Then
                    RtsExit_VOC_SWITCHED_ON_EQUIVALENT()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "da5c10e7-6bc3-450f-b1d2-cfd6fdd73cc3", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_VOC_SWITCHED_OFF_EQUIVALENT()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' A rising Switched_Off request starts the equivalent OFF delay.
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_ON_EQUIVALENT Then
                ThisState = "ea821393-d51e-4886-82ad-c21b1e0005e9"
                If SenseTrigger(ChgFlg12, ChangeEventsActive, ThisState) Then
                    RtsExit_VOC_SWITCHED_ON_EQUIVALENT()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "3f3fcbce-88a4-4158-a096-03ff0cf53429", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_WAITING_TO_SWITCH_OFF_AFTER_DELAY_E()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' The antivalent path answers the opposite request: a rising Switched_Off, under the
            ' switch-off/disturbance guard, starts the OFF delay whose expiry enters
            ' VOC_SWITCHED_ON_ANTIVALENT. Example: required state goes from Switched_On to
            ' Switched_Off with d13 False and disturbance Not_Physically_Disturbed; after
            ' D6in_Con_t_Activation_Delay_OFF the VOC output reads Switched_On.
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_OFF_ANTIVALENT Then
                ThisState = "6a5952c5-4f42-4936-b469-c4bd4cb7b309"
                If (Not d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) And (d9in_Monitored_Disturbance_State.GetLatchedValue = "Not_Physically_Disturbed") And SenseTrigger(ChgFlg13, ChangeEventsActive, ThisState) Then
                    RtsExit_VOC_SWITCHED_OFF_ANTIVALENT()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "aef141dc-b7de-4b71-9e89-f8ea11e40e56", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_WAITING_TO_SWITCH_OFF_AFTER_DELAY_A()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' A rising switch-off or disturbance condition drops the antivalent output to
            ' Switched_Off at once, taking priority over the request check below.
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_ON_ANTIVALENT Then
                ThisState = "92f8dd62-5454-439a-9e03-96d84dfe700c"
                If SenseTrigger(ChgFlg14, ChangeEventsActive, ThisState) Then
                    RtsExit_VOC_SWITCHED_ON_ANTIVALENT()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "aca62334-07b6-4ae7-ae3c-8fc7771703e0", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_VOC_SWITCHED_OFF_ANTIVALENT()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' A rising Switched_On request starts the antivalent ON delay, whose expiry enters
            ' VOC_SWITCHED_OFF_ANTIVALENT.
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_ON_ANTIVALENT Then
                ThisState = "92f8dd62-5454-439a-9e03-96d84dfe700c"
                If SenseTrigger(ChgFlg15, ChangeEventsActive, ThisState) Then
                    RtsExit_VOC_SWITCHED_ON_ANTIVALENT()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "5adfb363-f410-4af3-ad7d-a19d5d3a66af", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_WAITING_TO_SWITCH_ON_AFTER_DELAY_A()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' A rising switch-off or disturbance condition ends the equivalent OFF delay early in
            ' VOC_SWITCHED_OFF_EQUIVALENT.
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_OFF_AFTER_DELAY_E Then
                ThisState = "7b996239-f5d9-45e3-87cd-87f905bb0ff2"
                If SenseTrigger(ChgFlg16, ChangeEventsActive, ThisState) Then
                    Call RtsExit_WAITING_TO_SWITCH_OFF_AFTER_DELAY_E()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "3687154a-52a3-49b3-ab75-317a5dd0d992", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_VOC_SWITCHED_OFF_EQUIVALENT()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' Switched_On during the equivalent OFF delay returns to VOC_SWITCHED_ON_EQUIVALENT
            ' without a new ON delay.
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_OFF_AFTER_DELAY_E Then
                ThisState = "7b996239-f5d9-45e3-87cd-87f905bb0ff2"
                If SenseTrigger(ChgFlg17, ChangeEventsActive, ThisState) Then
                    Call RtsExit_WAITING_TO_SWITCH_OFF_AFTER_DELAY_E()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "2732bd76-da70-41d9-899c-c861d1820099", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_VOC_SWITCHED_ON_EQUIVALENT()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' A rising switch-off or disturbance condition during the antivalent OFF delay returns
            ' to VOC_SWITCHED_OFF_ANTIVALENT, keeping the output off.
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_OFF_AFTER_DELAY_A Then
                ThisState = "846d922e-55d9-4b2c-890f-ae255a7e1387"
                If SenseTrigger(ChgFlg18, ChangeEventsActive, ThisState) Then
                    RtsExit_WAITING_TO_SWITCH_OFF_AFTER_DELAY_A()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "069d3ccc-c965-405a-a4a2-366e477c6a85", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_VOC_SWITCHED_OFF_ANTIVALENT()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' A Switched_On request during the antivalent OFF delay also returns to
            ' VOC_SWITCHED_OFF_ANTIVALENT, so the output stays Switched_Off.
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_OFF_AFTER_DELAY_A Then
                ThisState = "846d922e-55d9-4b2c-890f-ae255a7e1387"
                If SenseTrigger(ChgFlg19, ChangeEventsActive, ThisState) Then
                    RtsExit_WAITING_TO_SWITCH_OFF_AFTER_DELAY_A()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "341183cb-1412-4ecb-a40d-8e793830ed93", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_VOC_SWITCHED_OFF_ANTIVALENT()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' A rising switch-off or disturbance condition during the antivalent ON delay enters
            ' VOC_SWITCHED_OFF_ANTIVALENT at once, the state the delay would have reached.
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_ON_AFTER_DELAY_A Then
                ThisState = "8f102711-caa2-41e6-bff5-1bff8a64ed6b"
                If SenseTrigger(ChgFlg20, ChangeEventsActive, ThisState) Then
                    Call RtsExit_WAITING_TO_SWITCH_ON_AFTER_DELAY_A()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "49fb6b39-4f0a-4d3b-a9a7-566a1e63e166", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_VOC_SWITCHED_OFF_ANTIVALENT()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' A Switched_Off request during the antivalent ON delay cancels it and returns to
            ' VOC_SWITCHED_ON_ANTIVALENT.
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_ON_AFTER_DELAY_A Then
                ThisState = "8f102711-caa2-41e6-bff5-1bff8a64ed6b"
                If SenseTrigger(ChgFlg21, ChangeEventsActive, ThisState) Then
                    Call RtsExit_WAITING_TO_SWITCH_ON_AFTER_DELAY_A()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "72b30ab0-d185-4d74-a3bf-8f6db43ad775", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_VOC_SWITCHED_ON_ANTIVALENT()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' A rising switch-off or disturbance condition abandons the equivalent ON delay.
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_ON_AFTER_DELAY_E Then
                ThisState = "fca89226-0ff4-4e28-a53c-42ad91ece3b5"
                If SenseTrigger(ChgFlg22, ChangeEventsActive, ThisState) Then
                    Call RtsExit_WAITING_TO_SWITCH_ON_AFTER_DELAY_E()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "11bcf6d6-b766-4be0-8294-e8e345524e34", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_VOC_SWITCHED_OFF_EQUIVALENT()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' A Switched_Off request during the equivalent ON delay also leads back to
            ' VOC_SWITCHED_OFF_EQUIVALENT.
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_ON_AFTER_DELAY_E Then
                ThisState = "fca89226-0ff4-4e28-a53c-42ad91ece3b5"
                If SenseTrigger(ChgFlg23, ChangeEventsActive, ThisState) Then
                    Call RtsExit_WAITING_TO_SWITCH_ON_AFTER_DELAY_E()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "5e6bdebc-97c4-4edd-a622-abe07c8e88ce", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_VOC_SWITCHED_OFF_EQUIVALENT()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' Default entry, taken only while the outer state is NotIn, which SMGInitialize sets
            ' up. Entry and exit of the initial pseudo-state are reported back to back, then the
            ' nested default path enters the outer state and all three regions in one call.
            If RtsCurrent_F_Control_Output_Channel_State = RtsF_Control_Output_Channel_State_States.RtsF_Control_Output_Channel_State_States_NotIn_F_Control_Output_Channel_State Then
                ThisState = "48aa6133-2e00-4dc7-af3c-47cdab429c15"
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEntry, "48aa6133-2e00-4dc7-af3c-47cdab429c15", 0, SimSupport.SimPrimitives.NullString)
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExit, "48aa6133-2e00-4dc7-af3c-47cdab429c15", 0, SimSupport.SimPrimitives.NullString)
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "f9831614-dd23-4385-b79d-db3dc0f22d7e", 0, SimSupport.SimPrimitives.NullString)
                Call RtsDefault_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES()
                RetValue = True
                Exit Sub
            End If
            ' No candidate fired; this is what stops the callers' While loops.
            RetValue = False
        End Sub
#End Region

#Region "Synchronous Actions Generated"
        Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As F_Control_Output_Channel_State)

        End Sub
        ''' <summary>
        ''' Attribute reader handed to the notifier in SMGInitialize: for a matching Name it writes
        ''' the named field into Value as text through TypeConverterBase and returns the converter's
        ''' result. For an unmatched name Value is left as given and RetValue is 0.
        ''' </summary>
        Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Control_Output_Channel_State)
            Dim FuncResult As Integer = 0
            If (Name = "RtsCurrent_F_Control_Output_Channel_State") Then FuncResult = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Control_Output_Channel_State, "RtsF_Control_Output_Channel_State_States")
            If (Name = "RtsCurrent_CONTROLLING_FLASHING_CYCLE") Then FuncResult = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_CONTROLLING_FLASHING_CYCLE, "RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States")
            If (Name = "RtsCurrent_SWITCHING_ROC") Then FuncResult = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_SWITCHING_ROC, "RtsF_Control_Output_Channel_StateSWITCHING_ROC_States")
            If (Name = "RtsCurrent_SWITCHING_VOC") Then FuncResult = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_SWITCHING_VOC, "RtsF_Control_Output_Channel_StateSWITCHING_VOC_States")
            If (Name = "RtsBusy") Then FuncResult = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
            If (Name = "RtsCurrent_F_Control_Output_Channel_State") Then FuncResult = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Control_Output_Channel_State, "RtsF_Control_Output_Channel_State_States")
            If (Name = "RtsCurrent_CONTROLLING_FLASHING_CYCLE") Then FuncResult = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_CONTROLLING_FLASHING_CYCLE, "RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States")
            If (Name = "RtsCurrent_SWITCHING_ROC") Then FuncResult = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_SWITCHING_ROC, "RtsF_Control_Output_Channel_StateSWITCHING_ROC_States")
            If (Name = "RtsCurrent_SWITCHING_VOC") Then FuncResult = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_SWITCHING_VOC, "RtsF_Control_Output_Channel_StateSWITCHING_VOC_States")
            If (Name = "RtsBusy") Then FuncResult = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
            ' $ClassID and $Model return the same fixed ids that SMGInitialize passes to
            ' RtsNotifySynchronous and SimSetModelId.
            If (Name = "$ClassID") Then Value = "ef630396-01ec-497e-b001-396f3f9b3ba3"
            If (Name = "$Model") Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
            ' Returns a count followed by pipe-prefixed attribute names, built as literal text.
            If (Name = "$AttributeNames") Then
                Value = "10"
                Value = Value & "|RtsCurrent_F_Control_Output_Channel_State"
                Value = Value & "|RtsCurrent_CONTROLLING_FLASHING_CYCLE"
                Value = Value & "|RtsCurrent_SWITCHING_ROC"
                Value = Value & "|RtsCurrent_SWITCHING_VOC"
                Value = Value & "|RtsBusy"
                Value = Value & "|RtsCurrent_F_Control_Output_Channel_State"
                Value = Value & "|RtsCurrent_CONTROLLING_FLASHING_CYCLE"
                Value = Value & "|RtsCurrent_SWITCHING_ROC"
                Value = Value & "|RtsCurrent_SWITCHING_VOC"
                Value = Value & "|RtsBusy"
            End If
            RetValue = FuncResult
        End Sub
        ''' <summary>
        ''' Writes a field from text, using the enum type to parse state names. The region field is
        ''' set directly, so no entry or exit action runs: no timer is started or stopped and the
        ''' output ports keep their values.
        ''' </summary>
        Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Control_Output_Channel_State)
            Dim FuncResult As Integer = 0
            If (Name = "RtsCurrent_F_Control_Output_Channel_State") Then FuncResult = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_Control_Output_Channel_State, Value, "RtsF_Control_Output_Channel_State_States", GetType(RtsF_Control_Output_Channel_State_States))
            If (Name = "RtsCurrent_CONTROLLING_FLASHING_CYCLE") Then FuncResult = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_CONTROLLING_FLASHING_CYCLE, Value, "RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States", GetType(RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States))
            If (Name = "RtsCurrent_SWITCHING_ROC") Then FuncResult = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_SWITCHING_ROC, Value, "RtsF_Control_Output_Channel_StateSWITCHING_ROC_States", GetType(RtsF_Control_Output_Channel_StateSWITCHING_ROC_States))
            If (Name = "RtsCurrent_SWITCHING_VOC") Then FuncResult = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_SWITCHING_VOC, Value, "RtsF_Control_Output_Channel_StateSWITCHING_VOC_States", GetType(RtsF_Control_Output_Channel_StateSWITCHING_VOC_States))
            If (Name = "RtsBusy") Then FuncResult = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
            RetValue = FuncResult
        End Sub
#End Region

#Region "Timer Callback Procedures Generated"
        ''' <summary>
        ''' Flash ON expiry handler: stops its timer, then follows the same lock, dispatch and
        ''' completion pattern as the public flash steps, with one completion pass always run.
        ''' </summary>
        Private Sub RtsON_CYCLE_Timer1()
            SMSupport.RtsBase.RtsStopTimer(RtsAttON_CYCLE_Timer1)
            Dim StartTrigger As Boolean = False
            SMSupport.RtsBase.RtsLock(RtsBusy)
            RtsON_CYCLE_Timer1_In_F_Control_Output_Channel_State(StartTrigger)
            StartTrigger = True
            While StartTrigger
                RtsRunToCompletion(StartTrigger)
            End While
            SMSupport.RtsBase.RtsUnlock(RtsBusy)
        End Sub
        ''' <summary>
        ''' Flash OFF expiry handler; its dispatch applies the ON pattern through
        ''' bc1_Flashing_On_Cycle and enters ON_CYCLE.
        ''' </summary>
        Private Sub RtsOFF_CYCLE_Timer1()
            SMSupport.RtsBase.RtsStopTimer(RtsAttOFF_CYCLE_Timer1)
            Dim StartTrigger As Boolean = False
            SMSupport.RtsBase.RtsLock(RtsBusy)
            RtsOFF_CYCLE_Timer1_In_F_Control_Output_Channel_State(StartTrigger)
            StartTrigger = True
            While StartTrigger
                RtsRunToCompletion(StartTrigger)
            End While
            SMSupport.RtsBase.RtsUnlock(RtsBusy)
        End Sub
        ''' <summary>
        ''' ROC OFF-delay expiry; its dispatch completes the switch-off only if
        ''' WAITING_TO_SWITCH_OFF_AFTER_DELAY is still active.
        ''' </summary>
        Private Sub RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_Timer1()
            SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_Timer1)
            Dim StartTrigger As Boolean = False
            SMSupport.RtsBase.RtsLock(RtsBusy)
            RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_Timer1_In_F_Control_Output_Channel_State(StartTrigger)
            StartTrigger = True
            While StartTrigger
                RtsRunToCompletion(StartTrigger)
            End While
            SMSupport.RtsBase.RtsUnlock(RtsBusy)
        End Sub
        ''' <summary>
        ''' ROC ON-delay expiry; its dispatch completes the switch-on only if
        ''' WAITING_TO_SWITCH_ON_AFTER_DELAY is still active.
        ''' </summary>
        Private Sub RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_Timer1()
            SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_Timer1)
            Dim StartTrigger As Boolean = False
            SMSupport.RtsBase.RtsLock(RtsBusy)
            RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_Timer1_In_F_Control_Output_Channel_State(StartTrigger)
            StartTrigger = True
            While StartTrigger
                RtsRunToCompletion(StartTrigger)
            End While
            SMSupport.RtsBase.RtsUnlock(RtsBusy)
        End Sub
        ''' <summary>
        ''' Equivalent OFF-delay expiry, leading to VOC_SWITCHED_OFF_EQUIVALENT.
        ''' </summary>
        Private Sub RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_E_Timer1()
            SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_E_Timer1)
            Dim StartTrigger As Boolean = False
            SMSupport.RtsBase.RtsLock(RtsBusy)
            RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_E_Timer1_In_F_Control_Output_Channel_State(StartTrigger)
            StartTrigger = True
            While StartTrigger
                RtsRunToCompletion(StartTrigger)
            End While
            SMSupport.RtsBase.RtsUnlock(RtsBusy)
        End Sub
        ''' <summary>
        ''' Antivalent OFF-delay expiry, leading to VOC_SWITCHED_ON_ANTIVALENT.
        ''' </summary>
        Private Sub RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_A_Timer1()
            SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_A_Timer1)
            Dim StartTrigger As Boolean = False
            SMSupport.RtsBase.RtsLock(RtsBusy)
            RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_A_Timer1_In_F_Control_Output_Channel_State(StartTrigger)
            StartTrigger = True
            While StartTrigger
                RtsRunToCompletion(StartTrigger)
            End While
            SMSupport.RtsBase.RtsUnlock(RtsBusy)
        End Sub
        ''' <summary>
        ''' Antivalent ON-delay expiry, leading to VOC_SWITCHED_OFF_ANTIVALENT.
        ''' </summary>
        Private Sub RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_A_Timer1()
            SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_A_Timer1)
            Dim StartTrigger As Boolean = False
            SMSupport.RtsBase.RtsLock(RtsBusy)
            RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_A_Timer1_In_F_Control_Output_Channel_State(StartTrigger)
            StartTrigger = True
            While StartTrigger
                RtsRunToCompletion(StartTrigger)
            End While
            SMSupport.RtsBase.RtsUnlock(RtsBusy)
        End Sub
        ''' <summary>
        ''' Equivalent ON-delay expiry, leading to VOC_SWITCHED_ON_EQUIVALENT.
        ''' </summary>
        Private Sub RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_E_Timer1()
            SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_E_Timer1)
            Dim StartTrigger As Boolean = False
            SMSupport.RtsBase.RtsLock(RtsBusy)
            RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_E_Timer1_In_F_Control_Output_Channel_State(StartTrigger)
            StartTrigger = True
            While StartTrigger
                RtsRunToCompletion(StartTrigger)
            End While
            SMSupport.RtsBase.RtsUnlock(RtsBusy)
        End Sub
        ''' <summary>
        ''' Outer level of the three-level dispatch shared by every event: the event goes down only
        ''' while the outer state is active, so an event before the default entry or after the outer
        ''' exit is ignored and RetValue is False.
        ''' </summary>
        Private Sub RtsON_CYCLE_Timer1_In_F_Control_Output_Channel_State(ByRef RetValue As Boolean)
            Dim Trigger As Boolean
            If RtsCurrent_F_Control_Output_Channel_State = RtsF_Control_Output_Channel_State_States.RtsF_Control_Output_Channel_State_States_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES Then
                Call RtsON_CYCLE_Timer1_In_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES(Trigger)
                If Trigger Then
                    RetValue = True
                    Exit Sub
                End If
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' Middle level: only the flash region owns this timer, so only it is asked. RetValue
        ''' arrives False from the caller's fresh local, so the result equals the region's result.
        ''' </summary>
        Private Sub RtsON_CYCLE_Timer1_In_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES(ByRef RetValue As Boolean)
            Dim RetVal As Boolean
            Call RtsON_CYCLE_Timer1_In_CONTROLLING_FLASHING_CYCLE(RetVal)
            RetValue = RetValue Or RetVal
            If RetValue Then
                Exit Sub
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' Leaf: acts only in ON_CYCLE, so an expiry arriving after the phase has already changed
        ''' does nothing.
        ''' </summary>
        Private Sub RtsON_CYCLE_Timer1_In_CONTROLLING_FLASHING_CYCLE(ByRef RetValue As Boolean)
            If RtsCurrent_CONTROLLING_FLASHING_CYCLE = RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States.RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States_ON_CYCLE Then
                ' Order matters: exiting ON_CYCLE stops its timer; bc2_Flashing_Off_Cycle then
                ' applies the OFF pattern while the phase field still reads ON_CYCLE;
                ' RtsEnter_OFF_CYCLE last starts the OFF timer with the current period and duty
                ' cycle.
                RtsExit_ON_CYCLE()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "d7d5318d-654b-4845-80f6-4c222724c0ce", 0, SimSupport.SimPrimitives.NullString)
                Call bc2_Flashing_Off_Cycle()
                Call RtsEnter_OFF_CYCLE()
                RetValue = True
                Exit Sub
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' Outer dispatch for the OFF-phase timer, with the same active-state check.
        ''' </summary>
        Private Sub RtsOFF_CYCLE_Timer1_In_F_Control_Output_Channel_State(ByRef RetValue As Boolean)
            Dim Trigger As Boolean
            If RtsCurrent_F_Control_Output_Channel_State = RtsF_Control_Output_Channel_State_States.RtsF_Control_Output_Channel_State_States_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES Then
                Call RtsOFF_CYCLE_Timer1_In_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES(Trigger)
                If Trigger Then
                    RetValue = True
                    Exit Sub
                End If
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' Middle level for the OFF-phase timer; only the flash region is asked.
        ''' </summary>
        Private Sub RtsOFF_CYCLE_Timer1_In_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES(ByRef RetValue As Boolean)
            Dim RetVal As Boolean
            Call RtsOFF_CYCLE_Timer1_In_CONTROLLING_FLASHING_CYCLE(RetVal)
            RetValue = RetValue Or RetVal
            If RetValue Then
                Exit Sub
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' Leaf for OFF expiry: exits OFF_CYCLE, applies the ON pattern through
        ''' bc1_Flashing_On_Cycle, then enters ON_CYCLE with its timer. The cycle keeps alternating
        ''' even when Flashing is not required; the Flashing guards in the bc1 handlers then leave
        ''' the outputs unchanged.
        ''' </summary>
        Private Sub RtsOFF_CYCLE_Timer1_In_CONTROLLING_FLASHING_CYCLE(ByRef RetValue As Boolean)
            If RtsCurrent_CONTROLLING_FLASHING_CYCLE = RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States.RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States_OFF_CYCLE Then
                RtsExit_OFF_CYCLE()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "6f2d9af5-0bd0-4cf7-a40b-c62e9d4625ea", 0, SimSupport.SimPrimitives.NullString)
                Call bc1_Flashing_On_Cycle()
                Call RtsEnter_ON_CYCLE()
                RetValue = True
                Exit Sub
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' Outer dispatch for the flash ON step, ignored unless the outer state is active.
        ''' </summary>
        Private Sub bc1_Flashing_On_Cycle_In_F_Control_Output_Channel_State(ByRef RetValue As Boolean)
            Dim Trigger As Boolean
            If RtsCurrent_F_Control_Output_Channel_State = RtsF_Control_Output_Channel_State_States.RtsF_Control_Output_Channel_State_States_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES Then
                Call bc1_Flashing_On_Cycle_In_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES(Trigger)
                If Trigger Then
                    RetValue = True
                    Exit Sub
                End If
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' The ROC and VOC regions are parallel, so the event is offered to both and the results
        ''' are combined with Or; the VOC call runs even when the ROC region already switched.
        ''' </summary>
        Private Sub bc1_Flashing_On_Cycle_In_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES(ByRef RetValue As Boolean)
            Dim RetVal As Boolean
            Call bc1_Flashing_On_Cycle_In_SWITCHING_ROC(RetVal)
            RetValue = RetValue Or RetVal
            Call bc1_Flashing_On_Cycle_In_SWITCHING_VOC(RetVal)
            RetValue = RetValue Or RetVal
            If RetValue Then
                Exit Sub
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' ROC goes straight to ROC_SWITCHED_ON, with no activation delay, when Flashing is
        ''' required and the switch-off/disturbance guard allows it.
        ''' </summary>
        Private Sub bc1_Flashing_On_Cycle_In_SWITCHING_ROC(ByRef RetValue As Boolean)
            If RtsCurrent_SWITCHING_ROC = RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_ROC_SWITCHED_OFF Then
                If (d3in_Required_Channel_State.GetLatchedValue = "Flashing") And (Not d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) And (d9in_Monitored_Disturbance_State.GetLatchedValue = "Not_Physically_Disturbed") Then
                    RtsExit_ROC_SWITCHED_OFF()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "dae56624-142b-465c-b412-6f2218885af6", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_ROC_SWITCHED_ON()
                    RetValue = True
                    Exit Sub
                End If
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' The equivalent VOC follows the ROC and switches on under the same guard.
        ''' </summary>
        Private Sub bc1_Flashing_On_Cycle_In_SWITCHING_VOC(ByRef RetValue As Boolean)
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_OFF_EQUIVALENT Then
                If (d3in_Required_Channel_State.GetLatchedValue = "Flashing") And (Not d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) And (d9in_Monitored_Disturbance_State.GetLatchedValue = "Not_Physically_Disturbed") Then
                    RtsExit_VOC_SWITCHED_OFF_EQUIVALENT()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "8df53a9f-50a5-48a7-be62-40fc265eb521", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_VOC_SWITCHED_ON_EQUIVALENT()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' The antivalent VOC does the opposite on the ON step and goes to
            ' VOC_SWITCHED_OFF_ANTIVALENT; only Flashing is checked, since switching off is not
            ' guarded.
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_ON_ANTIVALENT Then
                If (d3in_Required_Channel_State.GetLatchedValue = "Flashing") Then
                    RtsExit_VOC_SWITCHED_ON_ANTIVALENT()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "0e521795-20d2-46fb-9821-2767a13e3ad9", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_VOC_SWITCHED_OFF_ANTIVALENT()
                    RetValue = True
                    Exit Sub
                End If
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' Outer dispatch for the flash OFF step.
        ''' </summary>
        Private Sub bc2_Flashing_Off_Cycle_In_F_Control_Output_Channel_State(ByRef RetValue As Boolean)
            Dim Trigger As Boolean
            If RtsCurrent_F_Control_Output_Channel_State = RtsF_Control_Output_Channel_State_States.RtsF_Control_Output_Channel_State_States_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES Then
                Call bc2_Flashing_Off_Cycle_In_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES(Trigger)
                If Trigger Then
                    RetValue = True
                    Exit Sub
                End If
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' Offers the OFF step to both output regions and combines the results, as for the ON step.
        ''' </summary>
        Private Sub bc2_Flashing_Off_Cycle_In_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES(ByRef RetValue As Boolean)
            Dim RetVal As Boolean
            Call bc2_Flashing_Off_Cycle_In_SWITCHING_ROC(RetVal)
            RetValue = RetValue Or RetVal
            Call bc2_Flashing_Off_Cycle_In_SWITCHING_VOC(RetVal)
            RetValue = RetValue Or RetVal
            If RetValue Then
                Exit Sub
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' ROC switches off for the OFF phase; only the Flashing condition is checked.
        ''' </summary>
        Private Sub bc2_Flashing_Off_Cycle_In_SWITCHING_ROC(ByRef RetValue As Boolean)
            If RtsCurrent_SWITCHING_ROC = RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_ROC_SWITCHED_ON Then
                If (d3in_Required_Channel_State.GetLatchedValue = "Flashing") Then
                    RtsExit_ROC_SWITCHED_ON()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "674aa2e0-6f7f-4759-b1cd-5f999b1fea01", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_ROC_SWITCHED_OFF()
                    RetValue = True
                    Exit Sub
                End If
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' The equivalent VOC switches off together with the ROC.
        ''' </summary>
        Private Sub bc2_Flashing_Off_Cycle_In_SWITCHING_VOC(ByRef RetValue As Boolean)
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_ON_EQUIVALENT Then
                If (d3in_Required_Channel_State.GetLatchedValue = "Flashing") Then
                    RtsExit_VOC_SWITCHED_ON_EQUIVALENT()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "ea8107d0-d11e-4bbb-b611-5dc30ce8ee45", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_VOC_SWITCHED_OFF_EQUIVALENT()
                    RetValue = True
                    Exit Sub
                End If
            End If
            ' The antivalent VOC switches on for the OFF phase, under the switch-off/disturbance
            ' guard. With duty 30, the ROC is on for 30 percent of each period and the antivalent
            ' VOC for the other 70 percent.
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_OFF_ANTIVALENT Then
                If (d3in_Required_Channel_State.GetLatchedValue = "Flashing") And (Not d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) And (d9in_Monitored_Disturbance_State.GetLatchedValue = "Not_Physically_Disturbed") Then
                    RtsExit_VOC_SWITCHED_OFF_ANTIVALENT()
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "3604e5aa-4eb6-4a48-af54-1a68f9b24c17", 0, SimSupport.SimPrimitives.NullString)
                    Call RtsEnter_VOC_SWITCHED_ON_ANTIVALENT()
                    RetValue = True
                    Exit Sub
                End If
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' Outer dispatch for the ROC OFF-delay timer.
        ''' </summary>
        Private Sub RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_Timer1_In_F_Control_Output_Channel_State(ByRef RetValue As Boolean)
            Dim Trigger As Boolean
            If RtsCurrent_F_Control_Output_Channel_State = RtsF_Control_Output_Channel_State_States.RtsF_Control_Output_Channel_State_States_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES Then
                Call RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_Timer1_In_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES(Trigger)
                If Trigger Then
                    RetValue = True
                    Exit Sub
                End If
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' Only the ROC region owns this timer, so only it is asked.
        ''' </summary>
        Private Sub RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_Timer1_In_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES(ByRef RetValue As Boolean)
            Dim RetVal As Boolean
            Call RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_Timer1_In_SWITCHING_ROC(RetVal)
            RetValue = RetValue Or RetVal
            If RetValue Then
                Exit Sub
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' Completes the pending switch-off; if a change event has already left the waiting state,
        ''' the expiry does nothing.
        ''' </summary>
        Private Sub RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_Timer1_In_SWITCHING_ROC(ByRef RetValue As Boolean)
            If RtsCurrent_SWITCHING_ROC = RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_WAITING_TO_SWITCH_OFF_AFTER_DELAY Then
                RtsExit_WAITING_TO_SWITCH_OFF_AFTER_DELAY()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "5854243d-a995-460d-8073-6899c420272b", 0, SimSupport.SimPrimitives.NullString)
                Call RtsEnter_ROC_SWITCHED_OFF()
                RetValue = True
                Exit Sub
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' Outer dispatch for the ROC ON-delay timer.
        ''' </summary>
        Private Sub RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_Timer1_In_F_Control_Output_Channel_State(ByRef RetValue As Boolean)
            Dim Trigger As Boolean
            If RtsCurrent_F_Control_Output_Channel_State = RtsF_Control_Output_Channel_State_States.RtsF_Control_Output_Channel_State_States_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES Then
                Call RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_Timer1_In_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES(Trigger)
                If Trigger Then
                    RetValue = True
                    Exit Sub
                End If
            End If
            RetValue = False
        End Sub
        Private Sub RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_Timer1_In_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES(ByRef RetValue As Boolean)
            Dim RetVal As Boolean
            Call RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_Timer1_In_SWITCHING_ROC(RetVal)
            RetValue = RetValue Or RetVal
            If RetValue Then
                Exit Sub
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' Completes the pending switch-on into ROC_SWITCHED_ON. No guard is re-checked here;
        ''' during the wait only the ChgFlg8 and ChgFlg9 change transitions can cancel it.
        ''' </summary>
        Private Sub RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_Timer1_In_SWITCHING_ROC(ByRef RetValue As Boolean)
            If RtsCurrent_SWITCHING_ROC = RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_WAITING_TO_SWITCH_ON_AFTER_DELAY Then
                RtsExit_WAITING_TO_SWITCH_ON_AFTER_DELAY()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "9943b2a8-d37d-42a7-bfc0-1e48c2f9f136", 0, SimSupport.SimPrimitives.NullString)
                Call RtsEnter_ROC_SWITCHED_ON()
                RetValue = True
                Exit Sub
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' Outer dispatch for the equivalent OFF-delay timer.
        ''' </summary>
        Private Sub RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_E_Timer1_In_F_Control_Output_Channel_State(ByRef RetValue As Boolean)
            Dim Trigger As Boolean
            If RtsCurrent_F_Control_Output_Channel_State = RtsF_Control_Output_Channel_State_States.RtsF_Control_Output_Channel_State_States_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES Then
                Call RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_E_Timer1_In_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES(Trigger)
                If Trigger Then
                    RetValue = True
                    Exit Sub
                End If
            End If
            RetValue = False
        End Sub
        Private Sub RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_E_Timer1_In_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES(ByRef RetValue As Boolean)
            Dim RetVal As Boolean
            Call RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_E_Timer1_In_SWITCHING_VOC(RetVal)
            RetValue = RetValue Or RetVal
            If RetValue Then
                Exit Sub
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' Completes the equivalent switch-off into VOC_SWITCHED_OFF_EQUIVALENT, unless the waiting
        ''' state was already left.
        ''' </summary>
        Private Sub RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_E_Timer1_In_SWITCHING_VOC(ByRef RetValue As Boolean)
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_OFF_AFTER_DELAY_E Then
                RtsExit_WAITING_TO_SWITCH_OFF_AFTER_DELAY_E()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "e6484a02-64b7-4af2-869f-42a90d2fdc85", 0, SimSupport.SimPrimitives.NullString)
                Call RtsEnter_VOC_SWITCHED_OFF_EQUIVALENT()
                RetValue = True
                Exit Sub
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' Outer dispatch for the antivalent OFF-delay timer.
        ''' </summary>
        Private Sub RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_A_Timer1_In_F_Control_Output_Channel_State(ByRef RetValue As Boolean)
            Dim Trigger As Boolean
            If RtsCurrent_F_Control_Output_Channel_State = RtsF_Control_Output_Channel_State_States.RtsF_Control_Output_Channel_State_States_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES Then
                Call RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_A_Timer1_In_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES(Trigger)
                If Trigger Then
                    RetValue = True
                    Exit Sub
                End If
            End If
            RetValue = False
        End Sub
        Private Sub RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_A_Timer1_In_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES(ByRef RetValue As Boolean)
            Dim RetVal As Boolean
            Call RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_A_Timer1_In_SWITCHING_VOC(RetVal)
            RetValue = RetValue Or RetVal
            If RetValue Then
                Exit Sub
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' Completes the antivalent OFF delay by entering VOC_SWITCHED_ON_ANTIVALENT, so the VOC
        ''' output reads Switched_On after a switch-off request.
        ''' </summary>
        Private Sub RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_A_Timer1_In_SWITCHING_VOC(ByRef RetValue As Boolean)
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_OFF_AFTER_DELAY_A Then
                RtsExit_WAITING_TO_SWITCH_OFF_AFTER_DELAY_A()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "25106998-6737-4422-a385-9922805a4604", 0, SimSupport.SimPrimitives.NullString)
                Call RtsEnter_VOC_SWITCHED_ON_ANTIVALENT()
                RetValue = True
                Exit Sub
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' Outer dispatch for the antivalent ON-delay timer.
        ''' </summary>
        Private Sub RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_A_Timer1_In_F_Control_Output_Channel_State(ByRef RetValue As Boolean)
            Dim Trigger As Boolean
            If RtsCurrent_F_Control_Output_Channel_State = RtsF_Control_Output_Channel_State_States.RtsF_Control_Output_Channel_State_States_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES Then
                Call RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_A_Timer1_In_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES(Trigger)
                If Trigger Then
                    RetValue = True
                    Exit Sub
                End If
            End If
            RetValue = False
        End Sub
        Private Sub RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_A_Timer1_In_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES(ByRef RetValue As Boolean)
            Dim RetVal As Boolean
            Call RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_A_Timer1_In_SWITCHING_VOC(RetVal)
            RetValue = RetValue Or RetVal
            If RetValue Then
                Exit Sub
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' Completes the antivalent ON delay by entering VOC_SWITCHED_OFF_ANTIVALENT.
        ''' </summary>
        Private Sub RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_A_Timer1_In_SWITCHING_VOC(ByRef RetValue As Boolean)
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_ON_AFTER_DELAY_A Then
                RtsExit_WAITING_TO_SWITCH_ON_AFTER_DELAY_A()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "cd95782a-e469-4d6e-9326-e0924fbea3fa", 0, SimSupport.SimPrimitives.NullString)
                Call RtsEnter_VOC_SWITCHED_OFF_ANTIVALENT()
                RetValue = True
                Exit Sub
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' Outer dispatch for the equivalent ON-delay timer.
        ''' </summary>
        Private Sub RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_E_Timer1_In_F_Control_Output_Channel_State(ByRef RetValue As Boolean)
            Dim Trigger As Boolean
            If RtsCurrent_F_Control_Output_Channel_State = RtsF_Control_Output_Channel_State_States.RtsF_Control_Output_Channel_State_States_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES Then
                Call RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_E_Timer1_In_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES(Trigger)
                If Trigger Then
                    RetValue = True
                    Exit Sub
                End If
            End If
            RetValue = False
        End Sub
        Private Sub RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_E_Timer1_In_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES(ByRef RetValue As Boolean)
            Dim RetVal As Boolean
            Call RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_E_Timer1_In_SWITCHING_VOC(RetVal)
            RetValue = RetValue Or RetVal
            If RetValue Then
                Exit Sub
            End If
            RetValue = False
        End Sub
        ''' <summary>
        ''' Completes the equivalent ON delay into VOC_SWITCHED_ON_EQUIVALENT.
        ''' </summary>
        Private Sub RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_E_Timer1_In_SWITCHING_VOC(ByRef RetValue As Boolean)
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_ON_AFTER_DELAY_E Then
                RtsExit_WAITING_TO_SWITCH_ON_AFTER_DELAY_E()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "66a50760-8cd0-480e-a1c2-6644449cd73b", 0, SimSupport.SimPrimitives.NullString)
                Call RtsEnter_VOC_SWITCHED_ON_EQUIVALENT()
                RetValue = True
                Exit Sub
            End If
            RetValue = False
        End Sub

#End Region

#Region "Compound States Exit Procedures Generated"
        ''' <summary>
        ''' Leaves the outer state: records its id, then for each region calls the exit of the
        ''' active child, which stops that child's timer if it has one, and marks the region NotIn.
        ''' NotIn is set only after each exit because every exit procedure acts only while its
        ''' region still names that child.
        ''' </summary>
        Private Sub RtsExitSSOf_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES()
            If Not OperatedStates.Contains("d2dabffe-7116-4d83-8898-47a933005f17|") Then
                OperatedStates = OperatedStates & "d2dabffe-7116-4d83-8898-47a933005f17|"
            End If
            Select Case RtsCurrent_CONTROLLING_FLASHING_CYCLE
                Case RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States.RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States_ON_CYCLE
                    Call RtsExit_ON_CYCLE()
                Case RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States.RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States_OFF_CYCLE
                    Call RtsExit_OFF_CYCLE()
            End Select
            RtsCurrent_CONTROLLING_FLASHING_CYCLE = RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States.RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States_NotIn_CONTROLLING_FLASHING_CYCLE
            Select Case RtsCurrent_SWITCHING_ROC
                Case RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_ROC_SWITCHED_OFF
                    Call RtsExit_ROC_SWITCHED_OFF()
                Case RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_ROC_SWITCHED_ON
                    Call RtsExit_ROC_SWITCHED_ON()
                Case RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_WAITING_TO_SWITCH_OFF_AFTER_DELAY
                    Call RtsExit_WAITING_TO_SWITCH_OFF_AFTER_DELAY()
                Case RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_WAITING_TO_SWITCH_ON_AFTER_DELAY
                    Call RtsExit_WAITING_TO_SWITCH_ON_AFTER_DELAY()
            End Select
            RtsCurrent_SWITCHING_ROC = RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_NotIn_SWITCHING_ROC
            Select Case RtsCurrent_SWITCHING_VOC
                Case RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_CHANNEL_CONFIGURATION
                    Call RtsExit_CHANNEL_CONFIGURATION()
                Case RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_NOT_CONFIGURED
                    Call RtsExit_VOC_NOT_CONFIGURED()
                Case RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_OFF_EQUIVALENT
                    Call RtsExit_VOC_SWITCHED_OFF_EQUIVALENT()
                Case RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_ON_EQUIVALENT
                    Call RtsExit_VOC_SWITCHED_ON_EQUIVALENT()
                Case RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_OFF_ANTIVALENT
                    Call RtsExit_VOC_SWITCHED_OFF_ANTIVALENT()
                Case RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_ON_ANTIVALENT
                    Call RtsExit_VOC_SWITCHED_ON_ANTIVALENT()
                Case RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_OFF_AFTER_DELAY_E
                    Call RtsExit_WAITING_TO_SWITCH_OFF_AFTER_DELAY_E()
                Case RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_OFF_AFTER_DELAY_A
                    Call RtsExit_WAITING_TO_SWITCH_OFF_AFTER_DELAY_A()
                Case RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_ON_AFTER_DELAY_A
                    Call RtsExit_WAITING_TO_SWITCH_ON_AFTER_DELAY_A()
                Case RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_ON_AFTER_DELAY_E
                    Call RtsExit_WAITING_TO_SWITCH_ON_AFTER_DELAY_E()
            End Select
            RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_NotIn_SWITCHING_VOC
        End Sub
        ''' <summary>
        ''' Exit bookkeeping for a leaf: records the state's id once in OperatedStates, so
        ''' SenseTrigger ignores this state for the rest of the change pass.
        ''' </summary>
        Private Sub RtsExitSSOf_ON_CYCLE()
            If Not OperatedStates.Contains("6de682af-58b3-49f9-a061-a8710b44ebcb|") Then
                OperatedStates = OperatedStates & "6de682af-58b3-49f9-a061-a8710b44ebcb|"
            End If
        End Sub
        Private Sub RtsExitSSOf_OFF_CYCLE()
            If Not OperatedStates.Contains("a2e31c8c-27e9-4c5d-b92e-14971e505bf8|") Then
                OperatedStates = OperatedStates & "a2e31c8c-27e9-4c5d-b92e-14971e505bf8|"
            End If
        End Sub
        Private Sub RtsExitSSOf_ROC_SWITCHED_OFF()
            If Not OperatedStates.Contains("4b696164-b534-4024-a3c0-64f502e58f5b|") Then
                OperatedStates = OperatedStates & "4b696164-b534-4024-a3c0-64f502e58f5b|"
            End If
        End Sub
        Private Sub RtsExitSSOf_ROC_SWITCHED_ON()
            If Not OperatedStates.Contains("88fe28b4-978f-40f6-95eb-3d85ec4b3ccb|") Then
                OperatedStates = OperatedStates & "88fe28b4-978f-40f6-95eb-3d85ec4b3ccb|"
            End If
        End Sub
        Private Sub RtsExitSSOf_WAITING_TO_SWITCH_OFF_AFTER_DELAY()
            If Not OperatedStates.Contains("7c063e60-a623-480b-b1c5-c1bd6157c3e0|") Then
                OperatedStates = OperatedStates & "7c063e60-a623-480b-b1c5-c1bd6157c3e0|"
            End If
        End Sub
        Private Sub RtsExitSSOf_WAITING_TO_SWITCH_ON_AFTER_DELAY()
            If Not OperatedStates.Contains("5a2dc894-7f23-4cc4-bebb-b0ba06e6060f|") Then
                OperatedStates = OperatedStates & "5a2dc894-7f23-4cc4-bebb-b0ba06e6060f|"
            End If
        End Sub
        Private Sub RtsExitSSOf_CHANNEL_CONFIGURATION()
            If Not OperatedStates.Contains("79b6aed2-1169-40d3-9f14-c0bd78ddf13f|") Then
                OperatedStates = OperatedStates & "79b6aed2-1169-40d3-9f14-c0bd78ddf13f|"
            End If
        End Sub
        Private Sub RtsExitSSOf_VOC_NOT_CONFIGURED()
            If Not OperatedStates.Contains("4268fb1a-c1cf-436a-b10d-b928d79d164a|") Then
                OperatedStates = OperatedStates & "4268fb1a-c1cf-436a-b10d-b928d79d164a|"
            End If
        End Sub
        Private Sub RtsExitSSOf_VOC_SWITCHED_OFF_EQUIVALENT()
            If Not OperatedStates.Contains("5e7ae9c5-1971-4c44-a38e-ad60a2b118e0|") Then
                OperatedStates = OperatedStates & "5e7ae9c5-1971-4c44-a38e-ad60a2b118e0|"
            End If
        End Sub
        Private Sub RtsExitSSOf_VOC_SWITCHED_ON_EQUIVALENT()
            If Not OperatedStates.Contains("ea821393-d51e-4886-82ad-c21b1e0005e9|") Then
                OperatedStates = OperatedStates & "ea821393-d51e-4886-82ad-c21b1e0005e9|"
            End If
        End Sub
        Private Sub RtsExitSSOf_VOC_SWITCHED_OFF_ANTIVALENT()
            If Not OperatedStates.Contains("6a5952c5-4f42-4936-b469-c4bd4cb7b309|") Then
                OperatedStates = OperatedStates & "6a5952c5-4f42-4936-b469-c4bd4cb7b309|"
            End If
        End Sub
        Private Sub RtsExitSSOf_VOC_SWITCHED_ON_ANTIVALENT()
            If Not OperatedStates.Contains("92f8dd62-5454-439a-9e03-96d84dfe700c|") Then
                OperatedStates = OperatedStates & "92f8dd62-5454-439a-9e03-96d84dfe700c|"
            End If
        End Sub
        Private Sub RtsExitSSOf_WAITING_TO_SWITCH_OFF_AFTER_DELAY_E()
            If Not OperatedStates.Contains("7b996239-f5d9-45e3-87cd-87f905bb0ff2|") Then
                OperatedStates = OperatedStates & "7b996239-f5d9-45e3-87cd-87f905bb0ff2|"
            End If
        End Sub
        Private Sub RtsExitSSOf_WAITING_TO_SWITCH_OFF_AFTER_DELAY_A()
            If Not OperatedStates.Contains("846d922e-55d9-4b2c-890f-ae255a7e1387|") Then
                OperatedStates = OperatedStates & "846d922e-55d9-4b2c-890f-ae255a7e1387|"
            End If
        End Sub
        Private Sub RtsExitSSOf_WAITING_TO_SWITCH_ON_AFTER_DELAY_A()
            If Not OperatedStates.Contains("8f102711-caa2-41e6-bff5-1bff8a64ed6b|") Then
                OperatedStates = OperatedStates & "8f102711-caa2-41e6-bff5-1bff8a64ed6b|"
            End If
        End Sub
        Private Sub RtsExitSSOf_WAITING_TO_SWITCH_ON_AFTER_DELAY_E()
            If Not OperatedStates.Contains("fca89226-0ff4-4e28-a53c-42ad91ece3b5|") Then
                OperatedStates = OperatedStates & "fca89226-0ff4-4e28-a53c-42ad91ece3b5|"
            End If
        End Sub
#End Region

#Region "States Exit Procedures Generated"
        ''' <summary>
        ''' Exit of the outer state, guarded so that a call while it is not active sends no
        ''' notification.
        ''' </summary>
        Private Sub RtsExit_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES()
            If RtsCurrent_F_Control_Output_Channel_State = RtsF_Control_Output_Channel_State_States.RtsF_Control_Output_Channel_State_States_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExit, "d2dabffe-7116-4d83-8898-47a933005f17", 0, SimSupport.SimPrimitives.NullString)
                Call RtsExitSSOf_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES()
            End If
        End Sub
        ''' <summary>
        ''' Each leaf exit acts only when its region names that state, so calling it for an inactive
        ''' state has no effect; it notifies, records the id and, for timed states, stops the timer.
        ''' The region field is not changed here, so the following entry must set it.
        ''' </summary>
        Private Sub RtsExit_ON_CYCLE()
            If RtsCurrent_CONTROLLING_FLASHING_CYCLE = RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States.RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States_ON_CYCLE Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExit, "6de682af-58b3-49f9-a061-a8710b44ebcb", 0, SimSupport.SimPrimitives.NullString)
                Call RtsExitSSOf_ON_CYCLE()
                ' Stopping the phase timer keeps an ON expiry from acting after the phase was left
                ' through the outer exit.
                SMSupport.RtsBase.RtsStopTimer(RtsAttON_CYCLE_Timer1)
            End If
        End Sub
        Private Sub RtsExit_OFF_CYCLE()
            If RtsCurrent_CONTROLLING_FLASHING_CYCLE = RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States.RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States_OFF_CYCLE Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExit, "a2e31c8c-27e9-4c5d-b92e-14971e505bf8", 0, SimSupport.SimPrimitives.NullString)
                Call RtsExitSSOf_OFF_CYCLE()
                SMSupport.RtsBase.RtsStopTimer(RtsAttOFF_CYCLE_Timer1)
            End If
        End Sub
        ''' <summary>
        ''' Switched states have no timers, so their exits only notify and record the id.
        ''' </summary>
        Private Sub RtsExit_ROC_SWITCHED_OFF()
            If RtsCurrent_SWITCHING_ROC = RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_ROC_SWITCHED_OFF Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExit, "4b696164-b534-4024-a3c0-64f502e58f5b", 0, SimSupport.SimPrimitives.NullString)
                Call RtsExitSSOf_ROC_SWITCHED_OFF()
            End If
        End Sub
        Private Sub RtsExit_ROC_SWITCHED_ON()
            If RtsCurrent_SWITCHING_ROC = RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_ROC_SWITCHED_ON Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExit, "88fe28b4-978f-40f6-95eb-3d85ec4b3ccb", 0, SimSupport.SimPrimitives.NullString)
                Call RtsExitSSOf_ROC_SWITCHED_ON()
            End If
        End Sub
        ''' <summary>
        ''' Stopping the delay timer here is what cancels a pending switch when a change event
        ''' leaves the waiting state.
        ''' </summary>
        Private Sub RtsExit_WAITING_TO_SWITCH_OFF_AFTER_DELAY()
            If RtsCurrent_SWITCHING_ROC = RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_WAITING_TO_SWITCH_OFF_AFTER_DELAY Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExit, "7c063e60-a623-480b-b1c5-c1bd6157c3e0", 0, SimSupport.SimPrimitives.NullString)
                Call RtsExitSSOf_WAITING_TO_SWITCH_OFF_AFTER_DELAY()
                SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_Timer1)
            End If
        End Sub
        Private Sub RtsExit_WAITING_TO_SWITCH_ON_AFTER_DELAY()
            If RtsCurrent_SWITCHING_ROC = RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_WAITING_TO_SWITCH_ON_AFTER_DELAY Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExit, "5a2dc894-7f23-4cc4-bebb-b0ba06e6060f", 0, SimSupport.SimPrimitives.NullString)
                Call RtsExitSSOf_WAITING_TO_SWITCH_ON_AFTER_DELAY()
                SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_Timer1)
            End If
        End Sub
        ''' <summary>
        ''' Leaving the channel-type choice only notifies and records; the chosen path's entry sets
        ''' the output.
        ''' </summary>
        Private Sub RtsExit_CHANNEL_CONFIGURATION()
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_CHANNEL_CONFIGURATION Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExit, "79b6aed2-1169-40d3-9f14-c0bd78ddf13f", 0, SimSupport.SimPrimitives.NullString)
                Call RtsExitSSOf_CHANNEL_CONFIGURATION()
            End If
        End Sub
        Private Sub RtsExit_VOC_NOT_CONFIGURED()
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_NOT_CONFIGURED Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExit, "4268fb1a-c1cf-436a-b10d-b928d79d164a", 0, SimSupport.SimPrimitives.NullString)
                Call RtsExitSSOf_VOC_NOT_CONFIGURED()
            End If
        End Sub
        Private Sub RtsExit_VOC_SWITCHED_OFF_EQUIVALENT()
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_OFF_EQUIVALENT Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExit, "5e7ae9c5-1971-4c44-a38e-ad60a2b118e0", 0, SimSupport.SimPrimitives.NullString)
                Call RtsExitSSOf_VOC_SWITCHED_OFF_EQUIVALENT()
            End If
        End Sub
        Private Sub RtsExit_VOC_SWITCHED_ON_EQUIVALENT()
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_ON_EQUIVALENT Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExit, "ea821393-d51e-4886-82ad-c21b1e0005e9", 0, SimSupport.SimPrimitives.NullString)
                Call RtsExitSSOf_VOC_SWITCHED_ON_EQUIVALENT()
            End If
        End Sub
        Private Sub RtsExit_VOC_SWITCHED_OFF_ANTIVALENT()
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_OFF_ANTIVALENT Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExit, "6a5952c5-4f42-4936-b469-c4bd4cb7b309", 0, SimSupport.SimPrimitives.NullString)
                Call RtsExitSSOf_VOC_SWITCHED_OFF_ANTIVALENT()
            End If
        End Sub
        Private Sub RtsExit_VOC_SWITCHED_ON_ANTIVALENT()
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_ON_ANTIVALENT Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExit, "92f8dd62-5454-439a-9e03-96d84dfe700c", 0, SimSupport.SimPrimitives.NullString)
                Call RtsExitSSOf_VOC_SWITCHED_ON_ANTIVALENT()
            End If
        End Sub
        Private Sub RtsExit_WAITING_TO_SWITCH_OFF_AFTER_DELAY_E()
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_OFF_AFTER_DELAY_E Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExit, "7b996239-f5d9-45e3-87cd-87f905bb0ff2", 0, SimSupport.SimPrimitives.NullString)
                Call RtsExitSSOf_WAITING_TO_SWITCH_OFF_AFTER_DELAY_E()
                SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_E_Timer1)
            End If
        End Sub
        Private Sub RtsExit_WAITING_TO_SWITCH_OFF_AFTER_DELAY_A()
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_OFF_AFTER_DELAY_A Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExit, "846d922e-55d9-4b2c-890f-ae255a7e1387", 0, SimSupport.SimPrimitives.NullString)
                Call RtsExitSSOf_WAITING_TO_SWITCH_OFF_AFTER_DELAY_A()
                SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_A_Timer1)
            End If
        End Sub
        Private Sub RtsExit_WAITING_TO_SWITCH_ON_AFTER_DELAY_A()
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_ON_AFTER_DELAY_A Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExit, "8f102711-caa2-41e6-bff5-1bff8a64ed6b", 0, SimSupport.SimPrimitives.NullString)
                Call RtsExitSSOf_WAITING_TO_SWITCH_ON_AFTER_DELAY_A()
                SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_A_Timer1)
            End If
        End Sub
        Private Sub RtsExit_WAITING_TO_SWITCH_ON_AFTER_DELAY_E()
            If RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_ON_AFTER_DELAY_E Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExit, "fca89226-0ff4-4e28-a53c-42ad91ece3b5", 0, SimSupport.SimPrimitives.NullString)
                Call RtsExitSSOf_WAITING_TO_SWITCH_ON_AFTER_DELAY_E()
                SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_E_Timer1)
            End If
        End Sub
#End Region

#Region "State Machine Activation Code Generated"

        ''' <summary>
        ''' Must run before any step: registers with the notifier, creates the lock and the eight
        ''' timers, and sets all four region fields to NotIn. Without it the fields stay at 0, which
        ''' reads as already inside the outer state with ON_CYCLE, ROC_SWITCHED_OFF and
        ''' CHANNEL_CONFIGURATION active, so the default entry would never run and no timer would be
        ''' created.
        ''' </summary>
        Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
            SimSupport.SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
            SimSupport.SimPrimitives.SimInitialize()
            CurrentTime = New SMSupport.Time()
            ' The event injector and the attribute getter and setter are handed over as delegates
            ' here, which is how the notifier reads and writes the state fields by name.
            SimSupport.SimPrimitives.RtsNotifySynchronous(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyInitialization, "ef630396-01ec-497e-b001-396f3f9b3ba3", 0, SimSupport.SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
            ' The semaphore is created before it is taken; timer creation and the state reset
            ' below run while holding it.
            Call SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
            SMSupport.RtsBase.RtsLock(RtsBusy)
            Call SMSupport.RtsBase.RtsCreateTimer(RtsAttON_CYCLE_Timer1)
            Call SMSupport.RtsBase.RtsCreateTimer(RtsAttOFF_CYCLE_Timer1)
            Call SMSupport.RtsBase.RtsCreateTimer(RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_Timer1)
            Call SMSupport.RtsBase.RtsCreateTimer(RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_Timer1)
            Call SMSupport.RtsBase.RtsCreateTimer(RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_E_Timer1)
            Call SMSupport.RtsBase.RtsCreateTimer(RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_A_Timer1)
            Call SMSupport.RtsBase.RtsCreateTimer(RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_A_Timer1)
            Call SMSupport.RtsBase.RtsCreateTimer(RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_E_Timer1)
            ' NotIn in every region field is the precondition for the default entry taken on the
            ' first SMQueueStep.
            RtsCurrent_F_Control_Output_Channel_State = RtsF_Control_Output_Channel_State_States.RtsF_Control_Output_Channel_State_States_NotIn_F_Control_Output_Channel_State
            RtsCurrent_CONTROLLING_FLASHING_CYCLE = RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States.RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States_NotIn_CONTROLLING_FLASHING_CYCLE
            RtsCurrent_SWITCHING_ROC = RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_NotIn_SWITCHING_ROC
            RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_NotIn_SWITCHING_VOC
            SMSupport.RtsBase.RtsUnlock(RtsBusy)
        End Sub
        ''' <summary>
        ''' Only unregisters from the notifier; timers, state fields and the lock are left as they
        ''' are.
        ''' </summary>
        Public Sub SMGTerminate()
            SimSupport.SimPrimitives.RtsUnregister(Me)
        End Sub

#End Region

#Region "State Machine Default Activation Code Generated"

        ''' <summary>
        ''' Entry procedures share one order: record the id, notify entry, report id and path to
        ''' SimCore, set the region field, then run the entry action. The outer state has no action
        ''' of its own; its children are entered by
        ''' RtsDefault_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES.
        ''' </summary>
        Private Sub RtsEnter_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES()
            If Not OperatedStates.Contains("d2dabffe-7116-4d83-8898-47a933005f17|") Then
                OperatedStates = OperatedStates & "d2dabffe-7116-4d83-8898-47a933005f17|"
            End If
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEntry, "d2dabffe-7116-4d83-8898-47a933005f17", 0, SimSupport.SimPrimitives.NullString)
            SimCore.EnterState("d2dabffe-7116-4d83-8898-47a933005f17", "SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES")
            RtsCurrent_F_Control_Output_Channel_State = RtsF_Control_Output_Channel_State_States.RtsF_Control_Output_Channel_State_States_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES
        End Sub
        ''' <summary>
        ''' ON phase entry; its timer runs for period times duty-cycle percent.
        ''' </summary>
        Private Sub RtsEnter_ON_CYCLE()
            If Not OperatedStates.Contains("6de682af-58b3-49f9-a061-a8710b44ebcb|") Then
                OperatedStates = OperatedStates & "6de682af-58b3-49f9-a061-a8710b44ebcb|"
            End If
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEntry, "6de682af-58b3-49f9-a061-a8710b44ebcb", 0, SimSupport.SimPrimitives.NullString)
            SimCore.EnterState("6de682af-58b3-49f9-a061-a8710b44ebcb", "SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES::CONTROLLING_FLASHING_CYCLE::ON_CYCLE")
            RtsCurrent_CONTROLLING_FLASHING_CYCLE = RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States.RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States_ON_CYCLE
            ' Example: D19in_Con_t_Flash_Period 1000 and D18in_Con_t_Flash_Duty_Cycle 30 give 1000
            ' * (30 * 0.01) = 300. Both ports are read when the phase starts, so a new period or
            ' duty applies from the next phase.
            SMSupport.RtsBase.RtsStartTimer(RtsAttON_CYCLE_Timer1, D19in_Con_t_Flash_Period.GetLatchedValue * (D18in_Con_t_Flash_Duty_Cycle.GetLatchedValue * 0.01), CurrentTime)
        End Sub

        ''' <summary>
        ''' OFF phase entry; also the first phase after the default entry.
        ''' </summary>
        Private Sub RtsEnter_OFF_CYCLE()
            If Not OperatedStates.Contains("a2e31c8c-27e9-4c5d-b92e-14971e505bf8|") Then
                OperatedStates = OperatedStates & "a2e31c8c-27e9-4c5d-b92e-14971e505bf8|"
            End If
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEntry, "a2e31c8c-27e9-4c5d-b92e-14971e505bf8", 0, SimSupport.SimPrimitives.NullString)
            SimCore.EnterState("a2e31c8c-27e9-4c5d-b92e-14971e505bf8", "SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES::CONTROLLING_FLASHING_CYCLE::OFF_CYCLE")
            RtsCurrent_CONTROLLING_FLASHING_CYCLE = RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States.RtsF_Control_Output_Channel_StateCONTROLLING_FLASHING_CYCLE_States_OFF_CYCLE
            ' Example: with 1000 and 30 the OFF phase lasts 1000 * (1 - 0.30) = 700. For duty
            ' values from 0 to 100 the ON and OFF durations add up to the period.
            SMSupport.RtsBase.RtsStartTimer(RtsAttOFF_CYCLE_Timer1, D19in_Con_t_Flash_Period.GetLatchedValue * (1 - D18in_Con_t_Flash_Duty_Cycle.GetLatchedValue * 0.01), CurrentTime)
        End Sub

        ''' <summary>
        ''' Writes Switched_Off on every entry, including the return from an abandoned switch-on
        ''' wait.
        ''' </summary>
        Private Sub RtsEnter_ROC_SWITCHED_OFF()
            If Not OperatedStates.Contains("4b696164-b534-4024-a3c0-64f502e58f5b|") Then
                OperatedStates = OperatedStates & "4b696164-b534-4024-a3c0-64f502e58f5b|"
            End If
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEntry, "4b696164-b534-4024-a3c0-64f502e58f5b", 0, SimSupport.SimPrimitives.NullString)
            SimCore.EnterState("4b696164-b534-4024-a3c0-64f502e58f5b", "SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES::SWITCHING_ROC::ROC_SWITCHED_OFF")
            RtsCurrent_SWITCHING_ROC = RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_ROC_SWITCHED_OFF
            D1out_State_ROC.SetValue("Switched_Off")
        End Sub
        ''' <summary>
        ''' Writes Switched_On; entered from an expired ON delay, a cancelled OFF delay or the flash
        ''' ON step.
        ''' </summary>
        Private Sub RtsEnter_ROC_SWITCHED_ON()
            If Not OperatedStates.Contains("88fe28b4-978f-40f6-95eb-3d85ec4b3ccb|") Then
                OperatedStates = OperatedStates & "88fe28b4-978f-40f6-95eb-3d85ec4b3ccb|"
            End If
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEntry, "88fe28b4-978f-40f6-95eb-3d85ec4b3ccb", 0, SimSupport.SimPrimitives.NullString)
            SimCore.EnterState("88fe28b4-978f-40f6-95eb-3d85ec4b3ccb", "SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES::SWITCHING_ROC::ROC_SWITCHED_ON")
            RtsCurrent_SWITCHING_ROC = RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_ROC_SWITCHED_ON
            D1out_State_ROC.SetValue("Switched_On")
        End Sub
        ''' <summary>
        ''' Starts the OFF delay from D6in_Con_t_Activation_Delay_OFF; D1out_State_ROC keeps
        ''' Switched_On until the delay ends.
        ''' </summary>
        Private Sub RtsEnter_WAITING_TO_SWITCH_OFF_AFTER_DELAY()
            If Not OperatedStates.Contains("7c063e60-a623-480b-b1c5-c1bd6157c3e0|") Then
                OperatedStates = OperatedStates & "7c063e60-a623-480b-b1c5-c1bd6157c3e0|"
            End If
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEntry, "7c063e60-a623-480b-b1c5-c1bd6157c3e0", 0, SimSupport.SimPrimitives.NullString)
            SimCore.EnterState("7c063e60-a623-480b-b1c5-c1bd6157c3e0", "SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES::SWITCHING_ROC::WAITING_TO_SWITCH_OFF_AFTER_DELAY")
            RtsCurrent_SWITCHING_ROC = RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_WAITING_TO_SWITCH_OFF_AFTER_DELAY
            SMSupport.RtsBase.RtsStartTimer(RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_Timer1, D6in_Con_t_Activation_Delay_OFF.GetLatchedValue, CurrentTime)
        End Sub

        ''' <summary>
        ''' Starts the ON delay from D5in_Con_t_Activation_Delay_ON; D1out_State_ROC keeps
        ''' Switched_Off meanwhile.
        ''' </summary>
        Private Sub RtsEnter_WAITING_TO_SWITCH_ON_AFTER_DELAY()
            If Not OperatedStates.Contains("5a2dc894-7f23-4cc4-bebb-b0ba06e6060f|") Then
                OperatedStates = OperatedStates & "5a2dc894-7f23-4cc4-bebb-b0ba06e6060f|"
            End If
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEntry, "5a2dc894-7f23-4cc4-bebb-b0ba06e6060f", 0, SimSupport.SimPrimitives.NullString)
            SimCore.EnterState("5a2dc894-7f23-4cc4-bebb-b0ba06e6060f", "SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES::SWITCHING_ROC::WAITING_TO_SWITCH_ON_AFTER_DELAY")
            RtsCurrent_SWITCHING_ROC = RtsF_Control_Output_Channel_StateSWITCHING_ROC_States.RtsF_Control_Output_Channel_StateSWITCHING_ROC_States_WAITING_TO_SWITCH_ON_AFTER_DELAY
            SMSupport.RtsBase.RtsStartTimer(RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_Timer1, D5in_Con_t_Activation_Delay_ON.GetLatchedValue, CurrentTime)
        End Sub

        ''' <summary>
        ''' The channel-type choice has no entry action; the choice itself is made on the next
        ''' RtsRunToCompletion pass.
        ''' </summary>
        Private Sub RtsEnter_CHANNEL_CONFIGURATION()
            If Not OperatedStates.Contains("79b6aed2-1169-40d3-9f14-c0bd78ddf13f|") Then
                OperatedStates = OperatedStates & "79b6aed2-1169-40d3-9f14-c0bd78ddf13f|"
            End If
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEntry, "79b6aed2-1169-40d3-9f14-c0bd78ddf13f", 0, SimSupport.SimPrimitives.NullString)
            SimCore.EnterState("79b6aed2-1169-40d3-9f14-c0bd78ddf13f", "SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES::SWITCHING_VOC::CHANNEL_CONFIGURATION")
            RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_CHANNEL_CONFIGURATION
        End Sub

        ''' <summary>
        ''' Final state for SINGLE channels; its Not_Configured value was written by the transition.
        ''' </summary>
        Private Sub RtsEnter_VOC_NOT_CONFIGURED()
            If Not OperatedStates.Contains("4268fb1a-c1cf-436a-b10d-b928d79d164a|") Then
                OperatedStates = OperatedStates & "4268fb1a-c1cf-436a-b10d-b928d79d164a|"
            End If
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEntry, "4268fb1a-c1cf-436a-b10d-b928d79d164a", 0, SimSupport.SimPrimitives.NullString)
            SimCore.EnterState("4268fb1a-c1cf-436a-b10d-b928d79d164a", "SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES::SWITCHING_VOC::VOC_NOT_CONFIGURED")
            RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_NOT_CONFIGURED
        End Sub

        ''' <summary>
        ''' Writes Switched_Off for the equivalent path; also the starting state of that path.
        ''' </summary>
        Private Sub RtsEnter_VOC_SWITCHED_OFF_EQUIVALENT()
            If Not OperatedStates.Contains("5e7ae9c5-1971-4c44-a38e-ad60a2b118e0|") Then
                OperatedStates = OperatedStates & "5e7ae9c5-1971-4c44-a38e-ad60a2b118e0|"
            End If
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEntry, "5e7ae9c5-1971-4c44-a38e-ad60a2b118e0", 0, SimSupport.SimPrimitives.NullString)
            SimCore.EnterState("5e7ae9c5-1971-4c44-a38e-ad60a2b118e0", "SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES::SWITCHING_VOC::VOC_SWITCHED_OFF_EQUIVALENT")
            RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_OFF_EQUIVALENT
            D2out_State_VOC.SetValue("Switched_Off")
        End Sub
        ''' <summary>
        ''' Writes Switched_On for the equivalent path, mirroring ROC_SWITCHED_ON.
        ''' </summary>
        Private Sub RtsEnter_VOC_SWITCHED_ON_EQUIVALENT()
            If Not OperatedStates.Contains("ea821393-d51e-4886-82ad-c21b1e0005e9|") Then
                OperatedStates = OperatedStates & "ea821393-d51e-4886-82ad-c21b1e0005e9|"
            End If
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEntry, "ea821393-d51e-4886-82ad-c21b1e0005e9", 0, SimSupport.SimPrimitives.NullString)
            SimCore.EnterState("ea821393-d51e-4886-82ad-c21b1e0005e9", "SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES::SWITCHING_VOC::VOC_SWITCHED_ON_EQUIVALENT")
            RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_ON_EQUIVALENT
            D2out_State_VOC.SetValue("Switched_On")
        End Sub
        ''' <summary>
        ''' Antivalent off state: the starting state of that path and the target of a Switched_On
        ''' request, so the antivalent output is off while on is required.
        ''' </summary>
        Private Sub RtsEnter_VOC_SWITCHED_OFF_ANTIVALENT()
            If Not OperatedStates.Contains("6a5952c5-4f42-4936-b469-c4bd4cb7b309|") Then
                OperatedStates = OperatedStates & "6a5952c5-4f42-4936-b469-c4bd4cb7b309|"
            End If
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEntry, "6a5952c5-4f42-4936-b469-c4bd4cb7b309", 0, SimSupport.SimPrimitives.NullString)
            SimCore.EnterState("6a5952c5-4f42-4936-b469-c4bd4cb7b309", "SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES::SWITCHING_VOC::VOC_SWITCHED_OFF_ANTIVALENT")
            RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_OFF_ANTIVALENT
            D2out_State_VOC.SetValue("Switched_Off")
        End Sub
        ''' <summary>
        ''' Antivalent on state, reached when the OFF delay of a Switched_Off request expires or on
        ''' the flash OFF step.
        ''' </summary>
        Private Sub RtsEnter_VOC_SWITCHED_ON_ANTIVALENT()
            If Not OperatedStates.Contains("92f8dd62-5454-439a-9e03-96d84dfe700c|") Then
                OperatedStates = OperatedStates & "92f8dd62-5454-439a-9e03-96d84dfe700c|"
            End If
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEntry, "92f8dd62-5454-439a-9e03-96d84dfe700c", 0, SimSupport.SimPrimitives.NullString)
            SimCore.EnterState("92f8dd62-5454-439a-9e03-96d84dfe700c", "SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES::SWITCHING_VOC::VOC_SWITCHED_ON_ANTIVALENT")
            RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_VOC_SWITCHED_ON_ANTIVALENT
            D2out_State_VOC.SetValue("Switched_On")
        End Sub
        ''' <summary>
        ''' Equivalent OFF delay, using the same D6in delay as the ROC.
        ''' </summary>
        Private Sub RtsEnter_WAITING_TO_SWITCH_OFF_AFTER_DELAY_E()
            If Not OperatedStates.Contains("7b996239-f5d9-45e3-87cd-87f905bb0ff2|") Then
                OperatedStates = OperatedStates & "7b996239-f5d9-45e3-87cd-87f905bb0ff2|"
            End If
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEntry, "7b996239-f5d9-45e3-87cd-87f905bb0ff2", 0, SimSupport.SimPrimitives.NullString)
            SimCore.EnterState("7b996239-f5d9-45e3-87cd-87f905bb0ff2", "SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES::SWITCHING_VOC::WAITING_TO_SWITCH_OFF_AFTER_DELAY_E")
            RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_OFF_AFTER_DELAY_E
            SMSupport.RtsBase.RtsStartTimer(RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_E_Timer1, D6in_Con_t_Activation_Delay_OFF.GetLatchedValue, CurrentTime)
        End Sub

        ''' <summary>
        ''' Antivalent OFF delay: times a Switched_Off request with D6in_Con_t_Activation_Delay_OFF
        ''' even though its expiry turns the VOC output on.
        ''' </summary>
        Private Sub RtsEnter_WAITING_TO_SWITCH_OFF_AFTER_DELAY_A()
            If Not OperatedStates.Contains("846d922e-55d9-4b2c-890f-ae255a7e1387|") Then
                OperatedStates = OperatedStates & "846d922e-55d9-4b2c-890f-ae255a7e1387|"
            End If
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEntry, "846d922e-55d9-4b2c-890f-ae255a7e1387", 0, SimSupport.SimPrimitives.NullString)
            SimCore.EnterState("846d922e-55d9-4b2c-890f-ae255a7e1387", "SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES::SWITCHING_VOC::WAITING_TO_SWITCH_OFF_AFTER_DELAY_A")
            RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_OFF_AFTER_DELAY_A
            SMSupport.RtsBase.RtsStartTimer(RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_A_Timer1, D6in_Con_t_Activation_Delay_OFF.GetLatchedValue, CurrentTime)
        End Sub

        ''' <summary>
        ''' Antivalent ON delay: times a Switched_On request with D5in_Con_t_Activation_Delay_ON,
        ''' and its expiry turns the VOC output off.
        ''' </summary>
        Private Sub RtsEnter_WAITING_TO_SWITCH_ON_AFTER_DELAY_A()
            If Not OperatedStates.Contains("8f102711-caa2-41e6-bff5-1bff8a64ed6b|") Then
                OperatedStates = OperatedStates & "8f102711-caa2-41e6-bff5-1bff8a64ed6b|"
            End If
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEntry, "8f102711-caa2-41e6-bff5-1bff8a64ed6b", 0, SimSupport.SimPrimitives.NullString)
            SimCore.EnterState("8f102711-caa2-41e6-bff5-1bff8a64ed6b", "SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES::SWITCHING_VOC::WAITING_TO_SWITCH_ON_AFTER_DELAY_A")
            RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_ON_AFTER_DELAY_A
            SMSupport.RtsBase.RtsStartTimer(RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_A_Timer1, D5in_Con_t_Activation_Delay_ON.GetLatchedValue, CurrentTime)
        End Sub

        ''' <summary>
        ''' Equivalent ON delay, using the same D5in delay as the ROC.
        ''' </summary>
        Private Sub RtsEnter_WAITING_TO_SWITCH_ON_AFTER_DELAY_E()
            If Not OperatedStates.Contains("fca89226-0ff4-4e28-a53c-42ad91ece3b5|") Then
                OperatedStates = OperatedStates & "fca89226-0ff4-4e28-a53c-42ad91ece3b5|"
            End If
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEntry, "fca89226-0ff4-4e28-a53c-42ad91ece3b5", 0, SimSupport.SimPrimitives.NullString)
            SimCore.EnterState("fca89226-0ff4-4e28-a53c-42ad91ece3b5", "SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES::SWITCHING_VOC::WAITING_TO_SWITCH_ON_AFTER_DELAY_E")
            RtsCurrent_SWITCHING_VOC = RtsF_Control_Output_Channel_StateSWITCHING_VOC_States.RtsF_Control_Output_Channel_StateSWITCHING_VOC_States_WAITING_TO_SWITCH_ON_AFTER_DELAY_E
            SMSupport.RtsBase.RtsStartTimer(RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_E_Timer1, D5in_Con_t_Activation_Delay_ON.GetLatchedValue, CurrentTime)
        End Sub


        ''' <summary>
        ''' Flash region default: reports the initial pseudo-state and its transition, then starts
        ''' in OFF_CYCLE, so the first phase lasts the period times (1 minus duty percent).
        ''' </summary>
        Private Sub RtsDefault_CONTROLLING_FLASHING_CYCLE()
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEntry, "3050bb1d-ebc2-46c6-b56a-8179a7015366", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExit, "3050bb1d-ebc2-46c6-b56a-8179a7015366", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "4a2aad18-e71c-430f-8f55-2888fa5fc426", 0, SimSupport.SimPrimitives.NullString)
            Call RtsEnter_OFF_CYCLE()
        End Sub
        ''' <summary>
        ''' Enters the outer state before its regions, then the flash, ROC and VOC defaults in that
        ''' order. This fixes the order of notifications and SimCore calls, and D1out_State_ROC
        ''' receives Switched_Off before the VOC region reaches its channel-type choice.
        ''' </summary>
        Private Sub RtsDefault_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES()
            Call RtsEnter_SETTING_PHYSICAL_OUTPUT_CHANNEL_STATES()
            Call RtsDefault_CONTROLLING_FLASHING_CYCLE()
            Call RtsDefault_SWITCHING_ROC()
            Call RtsDefault_SWITCHING_VOC()
        End Sub
        ''' <summary>
        ''' The ROC region starts switched off and writes Switched_Off at once.
        ''' </summary>
        Private Sub RtsDefault_SWITCHING_ROC()
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEntry, "3ed2c86b-c358-4541-8a26-317de555b43c", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExit, "3ed2c86b-c358-4541-8a26-317de555b43c", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "b720923f-b572-4e30-b93d-34c56e6b794a", 0, SimSupport.SimPrimitives.NullString)
            Call RtsEnter_ROC_SWITCHED_OFF()
        End Sub
        ''' <summary>
        ''' The VOC region starts in the channel-type choice; the configured path is taken on the
        ''' next completion pass.
        ''' </summary>
        Private Sub RtsDefault_SWITCHING_VOC()
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyEntry, "ccc5f678-9ee1-4f84-b062-fb11d2b97272", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExit, "ccc5f678-9ee1-4f84-b062-fb11d2b97272", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyExecute, "f608efdf-2788-478d-bae6-dabde4be0ec8", 0, SimSupport.SimPrimitives.NullString)
            Call RtsEnter_CHANNEL_CONFIGURATION()
        End Sub
#End Region

#Region "Hierarchical State Machine Activation/Step/Queue/ChangeEvent Generation"

        ''' <summary>
        ''' Advances simulated time: every timer is stepped to NewCurrentTime first, then each
        ''' elapsed timer is stopped and its handler run in a fixed order (flash ON, flash OFF, ROC
        ''' delays, VOC delays), and finally TTL receives the shortest remaining time among the
        ''' timers.
        ''' </summary>
        Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
            ' Upper bound for the returned TTL: if no timer is closer than 10000, the caller is
            ' told 10000.
            Dim CurrentTTL As SMSupport.Duration = 10000
            ' Stored before the handlers run, so any timer a handler starts in this step uses this
            ' time as its start.
            CurrentTime = NewCurrentTime
            Call RtsAttON_CYCLE_Timer1.TStep(CurrentTime)
            Call RtsAttOFF_CYCLE_Timer1.TStep(CurrentTime)
            Call RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_Timer1.TStep(CurrentTime)
            Call RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_Timer1.TStep(CurrentTime)
            Call RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_E_Timer1.TStep(CurrentTime)
            Call RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_A_Timer1.TStep(CurrentTime)
            Call RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_A_Timer1.TStep(CurrentTime)
            Call RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_E_Timer1.TStep(CurrentTime)
            ' The timer is stopped before its handler runs; the handler may start another timer,
            ' such as the OFF-phase timer, from CurrentTime.
            If RtsAttON_CYCLE_Timer1.HasElapsed Then
                RtsAttON_CYCLE_Timer1.TStop()
                Call RtsON_CYCLE_Timer1_CallBack(Me)
            End If
            If RtsAttOFF_CYCLE_Timer1.HasElapsed Then
                RtsAttOFF_CYCLE_Timer1.TStop()
                Call RtsOFF_CYCLE_Timer1_CallBack(Me)
            End If
            If RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_Timer1.HasElapsed Then
                RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_Timer1.TStop()
                Call RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_Timer1_CallBack(Me)
            End If
            If RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_Timer1.HasElapsed Then
                RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_Timer1.TStop()
                Call RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_Timer1_CallBack(Me)
            End If
            If RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_E_Timer1.HasElapsed Then
                RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_E_Timer1.TStop()
                Call RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_E_Timer1_CallBack(Me)
            End If
            If RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_A_Timer1.HasElapsed Then
                RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_A_Timer1.TStop()
                Call RtsWAITING_TO_SWITCH_OFF_AFTER_DELAY_A_Timer1_CallBack(Me)
            End If
            If RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_A_Timer1.HasElapsed Then
                RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_A_Timer1.TStop()
                Call RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_A_Timer1_CallBack(Me)
            End If
            If RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_E_Timer1.HasElapsed Then
                RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_E_Timer1.TStop()
                Call RtsWAITING_TO_SWITCH_ON_AFTER_DELAY_E_Timer1_CallBack(Me)
            End If
            ' Computed after the handlers, so timers they started are included in the result.
            CurrentTTL = SMSupport.Duration.MinOf(CurrentTTL, RtsAttON_CYCLE_Timer1.TimeToLive)
            CurrentTTL = SMSupport.Duration.MinOf(CurrentTTL, RtsAttOFF_CYCLE_Timer1.TimeToLive)
            CurrentTTL = SMSupport.Duration.MinOf(CurrentTTL, RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_Timer1.TimeToLive)
            CurrentTTL = SMSupport.Duration.MinOf(CurrentTTL, RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_Timer1.TimeToLive)
            CurrentTTL = SMSupport.Duration.MinOf(CurrentTTL, RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_E_Timer1.TimeToLive)
            CurrentTTL = SMSupport.Duration.MinOf(CurrentTTL, RtsAttWAITING_TO_SWITCH_OFF_AFTER_DELAY_A_Timer1.TimeToLive)
            CurrentTTL = SMSupport.Duration.MinOf(CurrentTTL, RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_A_Timer1.TimeToLive)
            CurrentTTL = SMSupport.Duration.MinOf(CurrentTTL, RtsAttWAITING_TO_SWITCH_ON_AFTER_DELAY_E_Timer1.TimeToLive)
            TTL = CurrentTTL
        End Sub
        ''' <summary>
        ''' One simulation cycle after SMGInitialize: the first call also runs the default entry and
        ''' channel-type choice; then queued messages are dispatched, timers fired through SMStep,
        ''' and input changes handled by RunChangeEvents. Timers run before change events, so an
        ''' expiry and an input edge in the same cycle are handled in that order.
        ''' </summary>
        Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
            ' This startup loop runs without the lock and with change events inactive; for an
            ' EQUIVALENT channel it takes the default entry, then the choice into
            ' VOC_SWITCHED_OFF_EQUIVALENT, and a third pass returns False.
            If (Not SMStarted) Then
                Dim RetVal As Boolean = True
                While (RetVal)
                    RtsRunToCompletion(RetVal)
                End While
                SMStarted = True
            End If
            ' DispatchOne records each message's sender in Sender.
            Call GetQueue().DispatchAllExisting(Me)
            Call Me.SMStep(CurrentTime, TTL)
            Call RunChangeEvents()
        End Sub
        ''' <summary>
        ''' Turns input changes into transitions in three phases: compute each condition and its
        ''' rising edge against the value stored last call, run one change pass, then replay further
        ''' port steps while DecrementInPorts reports any. RtsRunToCompletion consumes the ChgFlg
        ''' fields through SenseTrigger.
        ''' </summary>
        Public Sub RunChangeEvents()
            Dim StartTrigger As Boolean = False
            ' The 23 conditions come in four kinds: required state Switched_On, Switched_Off or
            ' Flashing, and the combined switch-off-or-Physically_Disturbed condition. Several
            ' flags share one expression because each serves a different source state.
            Dim ChgExpr5 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_Off")
            ChgFlg5 = EvalTrigger(ChgExpr5, ChgFlgLast5)
            Dim ChgExpr18 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
            ChgFlg18 = EvalTrigger(ChgExpr18, ChgFlgLast18)
            Dim ChgExpr21 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_Off")
            ChgFlg21 = EvalTrigger(ChgExpr21, ChgFlgLast21)
            Dim ChgExpr17 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_On")
            ChgFlg17 = EvalTrigger(ChgExpr17, ChgFlgLast17)
            Dim ChgExpr22 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
            ChgFlg22 = EvalTrigger(ChgExpr22, ChgFlgLast22)
            Dim ChgExpr23 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_Off")
            ChgFlg23 = EvalTrigger(ChgExpr23, ChgFlgLast23)
            Dim ChgExpr10 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_On")
            ChgFlg10 = EvalTrigger(ChgExpr10, ChgFlgLast10)
            Dim ChgExpr8 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
            ChgFlg8 = EvalTrigger(ChgExpr8, ChgFlgLast8)
            Dim ChgExpr6 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
            ChgFlg6 = EvalTrigger(ChgExpr6, ChgFlgLast6)
            Dim ChgExpr13 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_Off")
            ChgFlg13 = EvalTrigger(ChgExpr13, ChgFlgLast13)
            Dim ChgExpr14 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
            ChgFlg14 = EvalTrigger(ChgExpr14, ChgFlgLast14)
            Dim ChgExpr16 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
            ChgFlg16 = EvalTrigger(ChgExpr16, ChgFlgLast16)
            Dim ChgExpr1 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Flashing")
            ChgFlg1 = EvalTrigger(ChgExpr1, ChgFlgLast1)
            Dim ChgExpr2 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Flashing")
            ChgFlg2 = EvalTrigger(ChgExpr2, ChgFlgLast2)
            Dim ChgExpr3 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_On")
            ChgFlg3 = EvalTrigger(ChgExpr3, ChgFlgLast3)
            Dim ChgExpr9 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_Off")
            ChgFlg9 = EvalTrigger(ChgExpr9, ChgFlgLast9)
            Dim ChgExpr11 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
            ChgFlg11 = EvalTrigger(ChgExpr11, ChgFlgLast11)
            Dim ChgExpr20 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
            ChgFlg20 = EvalTrigger(ChgExpr20, ChgFlgLast20)
            Dim ChgExpr12 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_Off")
            ChgFlg12 = EvalTrigger(ChgExpr12, ChgFlgLast12)
            Dim ChgExpr7 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_On")
            ChgFlg7 = EvalTrigger(ChgExpr7, ChgFlgLast7)
            Dim ChgExpr4 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
            ChgFlg4 = EvalTrigger(ChgExpr4, ChgFlgLast4)
            Dim ChgExpr19 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_On")
            ChgFlg19 = EvalTrigger(ChgExpr19, ChgFlgLast19)
            Dim ChgExpr15 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_On")
            ChgFlg15 = EvalTrigger(ChgExpr15, ChgFlgLast15)
            ' Starts a new pass, so states touched earlier by timer or flash handling no longer
            ' block change transitions.
            OperatedStates = ""
            ' Called 23 times, once per change flag; each call takes at most one transition, and
            ' OperatedStates stops a state touched in this pass from reacting again. Example:
            ' ROC_SWITCHED_ON with ChgFlg5 set enters WAITING_TO_SWITCH_OFF_AFTER_DELAY in the
            ' first call; in later calls that state's ChgFlg6 and ChgFlg7 checks are skipped
            ' because its id is listed.
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            Call RtsRunToCompletion(StartTrigger, True)
            ' Stored only after the pass, so the next call compares against these values; a
            ' condition that stays true does not fire again.
            ChgFlgLast5 = ChgExpr5
            ChgFlgLast18 = ChgExpr18
            ChgFlgLast21 = ChgExpr21
            ChgFlgLast17 = ChgExpr17
            ChgFlgLast22 = ChgExpr22
            ChgFlgLast23 = ChgExpr23
            ChgFlgLast10 = ChgExpr10
            ChgFlgLast8 = ChgExpr8
            ChgFlgLast6 = ChgExpr6
            ChgFlgLast13 = ChgExpr13
            ChgFlgLast14 = ChgExpr14
            ChgFlgLast16 = ChgExpr16
            ChgFlgLast1 = ChgExpr1
            ChgFlgLast2 = ChgExpr2
            ChgFlgLast3 = ChgExpr3
            ChgFlgLast9 = ChgExpr9
            ChgFlgLast11 = ChgExpr11
            ChgFlgLast20 = ChgExpr20
            ChgFlgLast12 = ChgExpr12
            ChgFlgLast7 = ChgExpr7
            ChgFlgLast4 = ChgExpr4
            ChgFlgLast19 = ChgExpr19
            ChgFlgLast15 = ChgExpr15
            ' Repeats while DecrementInPorts returns True, that is while any input port's
            ' Decrement returned True.
            While (Me.DecrementInPorts)
                ' Each condition is read once with the ports masked and once unmasked; the masked
                ' reading is the old value and the unmasked one the new value in the edge tests
                ' below.
                Call Me.MaskInPorts(True)
                Dim Chg1Expr5 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_Off")
                Dim Chg2Expr18 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
                Dim Chg3Expr21 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_Off")
                Dim Chg4Expr17 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_On")
                Dim Chg5Expr22 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
                Dim Chg6Expr23 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_Off")
                Dim Chg7Expr10 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_On")
                Dim Chg8Expr8 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
                Dim Chg9Expr6 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
                Dim Chg10Expr13 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_Off")
                Dim Chg11Expr14 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
                Dim Chg12Expr16 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
                Dim Chg13Expr1 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Flashing")
                Dim Chg14Expr2 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Flashing")
                Dim Chg15Expr3 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_On")
                Dim Chg16Expr9 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_Off")
                Dim Chg17Expr11 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
                Dim Chg18Expr20 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
                Dim Chg19Expr12 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_Off")
                Dim Chg20Expr7 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_On")
                Dim Chg21Expr4 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
                Dim Chg22Expr19 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_On")
                Dim Chg23Expr15 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_On")
                Call Me.MaskInPorts(False)
                Dim Chg1NewExpr5 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_Off")
                Dim Chg2NewExpr18 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
                Dim Chg3NewExpr21 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_Off")
                Dim Chg4NewExpr17 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_On")
                Dim Chg5NewExpr22 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
                Dim Chg6NewExpr23 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_Off")
                Dim Chg7NewExpr10 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_On")
                Dim Chg8NewExpr8 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
                Dim Chg9NewExpr6 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
                Dim Chg10NewExpr13 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_Off")
                Dim Chg11NewExpr14 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
                Dim Chg12NewExpr16 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
                Dim Chg13NewExpr1 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Flashing")
                Dim Chg14NewExpr2 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Flashing")
                Dim Chg15NewExpr3 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_On")
                Dim Chg16NewExpr9 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_Off")
                Dim Chg17NewExpr11 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
                Dim Chg18NewExpr20 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
                Dim Chg19NewExpr12 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_Off")
                Dim Chg20NewExpr7 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_On")
                Dim Chg21NewExpr4 As Boolean = (d13in_Switch_Off_Each_Physical_Ouput_Channel.GetLatchedValue) Or (d9in_Monitored_Disturbance_State.GetLatchedValue = "Physically_Disturbed")
                Dim Chg22NewExpr19 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_On")
                Dim Chg23NewExpr15 As Boolean = (d3in_Required_Channel_State.GetLatchedValue = "Switched_On")
                ' Snapshots of the flags taken before any block runs, so every block tests the
                ' flags as they were at the start of this iteration even though each block that
                ' fires overwrites the fields; several blocks can fire in one iteration, each with
                ' its own completion call.
                Dim ChgFlg1p As Boolean = ChgFlg5
                Dim ChgFlg2p As Boolean = ChgFlg18
                Dim ChgFlg3p As Boolean = ChgFlg21
                Dim ChgFlg4p As Boolean = ChgFlg17
                Dim ChgFlg5p As Boolean = ChgFlg22
                Dim ChgFlg6p As Boolean = ChgFlg23
                Dim ChgFlg7p As Boolean = ChgFlg10
                Dim ChgFlg8p As Boolean = ChgFlg8
                Dim ChgFlg9p As Boolean = ChgFlg6
                Dim ChgFlg10p As Boolean = ChgFlg13
                Dim ChgFlg11p As Boolean = ChgFlg14
                Dim ChgFlg12p As Boolean = ChgFlg16
                Dim ChgFlg13p As Boolean = ChgFlg1
                Dim ChgFlg14p As Boolean = ChgFlg2
                Dim ChgFlg15p As Boolean = ChgFlg3
                Dim ChgFlg16p As Boolean = ChgFlg9
                Dim ChgFlg17p As Boolean = ChgFlg11
                Dim ChgFlg18p As Boolean = ChgFlg20
                Dim ChgFlg19p As Boolean = ChgFlg12
                Dim ChgFlg20p As Boolean = ChgFlg7
                Dim ChgFlg21p As Boolean = ChgFlg4
                Dim ChgFlg22p As Boolean = ChgFlg19
                Dim ChgFlg23p As Boolean = ChgFlg15
                ' A block fires only if its flag was set and its condition is False masked but
                ' True unmasked. It then sets its own flag alone, clears OperatedStates and makes
                ' one completion call, so only that transition can be taken. Here ChgFlg5:
                ' ROC_SWITCHED_ON into the OFF delay on Switched_Off.
                If ChgFlg1p And Chg1NewExpr5 And (Not Chg1Expr5) Then
                    ChgFlg5 = True
                    ChgFlg18 = False
                    ChgFlg21 = False
                    ChgFlg17 = False
                    ChgFlg22 = False
                    ChgFlg23 = False
                    ChgFlg10 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg13 = False
                    ChgFlg14 = False
                    ChgFlg16 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg11 = False
                    ChgFlg20 = False
                    ChgFlg12 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg19 = False
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg18: antivalent OFF delay back to VOC_SWITCHED_OFF_ANTIVALENT on the
                ' switch-off or disturbance condition.
                If ChgFlg2p And Chg2NewExpr18 And (Not Chg2Expr18) Then
                    ChgFlg5 = False
                    ChgFlg18 = True
                    ChgFlg21 = False
                    ChgFlg17 = False
                    ChgFlg22 = False
                    ChgFlg23 = False
                    ChgFlg10 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg13 = False
                    ChgFlg14 = False
                    ChgFlg16 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg11 = False
                    ChgFlg20 = False
                    ChgFlg12 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg19 = False
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg21: antivalent ON delay back to VOC_SWITCHED_ON_ANTIVALENT on
                ' Switched_Off.
                If ChgFlg3p And Chg3NewExpr21 And (Not Chg3Expr21) Then
                    ChgFlg5 = False
                    ChgFlg18 = False
                    ChgFlg21 = True
                    ChgFlg17 = False
                    ChgFlg22 = False
                    ChgFlg23 = False
                    ChgFlg10 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg13 = False
                    ChgFlg14 = False
                    ChgFlg16 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg11 = False
                    ChgFlg20 = False
                    ChgFlg12 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg19 = False
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg17: equivalent OFF delay back to VOC_SWITCHED_ON_EQUIVALENT on
                ' Switched_On.
                If ChgFlg4p And Chg4NewExpr17 And (Not Chg4Expr17) Then
                    ChgFlg5 = False
                    ChgFlg18 = False
                    ChgFlg21 = False
                    ChgFlg17 = True
                    ChgFlg22 = False
                    ChgFlg23 = False
                    ChgFlg10 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg13 = False
                    ChgFlg14 = False
                    ChgFlg16 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg11 = False
                    ChgFlg20 = False
                    ChgFlg12 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg19 = False
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg22: equivalent ON delay to VOC_SWITCHED_OFF_EQUIVALENT on the switch-off
                ' or disturbance condition.
                If ChgFlg5p And Chg5NewExpr22 And (Not Chg5Expr22) Then
                    ChgFlg5 = False
                    ChgFlg18 = False
                    ChgFlg21 = False
                    ChgFlg17 = False
                    ChgFlg22 = True
                    ChgFlg23 = False
                    ChgFlg10 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg13 = False
                    ChgFlg14 = False
                    ChgFlg16 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg11 = False
                    ChgFlg20 = False
                    ChgFlg12 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg19 = False
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg23: equivalent ON delay to VOC_SWITCHED_OFF_EQUIVALENT on Switched_Off.
                If ChgFlg6p And Chg6NewExpr23 And (Not Chg6Expr23) Then
                    ChgFlg5 = False
                    ChgFlg18 = False
                    ChgFlg21 = False
                    ChgFlg17 = False
                    ChgFlg22 = False
                    ChgFlg23 = True
                    ChgFlg10 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg13 = False
                    ChgFlg14 = False
                    ChgFlg16 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg11 = False
                    ChgFlg20 = False
                    ChgFlg12 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg19 = False
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg10: VOC_SWITCHED_OFF_EQUIVALENT into the equivalent ON delay on
                ' Switched_On, still subject to the guard inside RtsRunToCompletion.
                If ChgFlg7p And Chg7NewExpr10 And (Not Chg7Expr10) Then
                    ChgFlg5 = False
                    ChgFlg18 = False
                    ChgFlg21 = False
                    ChgFlg17 = False
                    ChgFlg22 = False
                    ChgFlg23 = False
                    ChgFlg10 = True
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg13 = False
                    ChgFlg14 = False
                    ChgFlg16 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg11 = False
                    ChgFlg20 = False
                    ChgFlg12 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg19 = False
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg8: ROC ON delay to ROC_SWITCHED_OFF on the switch-off or disturbance
                ' condition.
                If ChgFlg8p And Chg8NewExpr8 And (Not Chg8Expr8) Then
                    ChgFlg5 = False
                    ChgFlg18 = False
                    ChgFlg21 = False
                    ChgFlg17 = False
                    ChgFlg22 = False
                    ChgFlg23 = False
                    ChgFlg10 = False
                    ChgFlg8 = True
                    ChgFlg6 = False
                    ChgFlg13 = False
                    ChgFlg14 = False
                    ChgFlg16 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg11 = False
                    ChgFlg20 = False
                    ChgFlg12 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg19 = False
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg6: ROC OFF delay to ROC_SWITCHED_OFF on the switch-off or disturbance
                ' condition.
                If ChgFlg9p And Chg9NewExpr6 And (Not Chg9Expr6) Then
                    ChgFlg5 = False
                    ChgFlg18 = False
                    ChgFlg21 = False
                    ChgFlg17 = False
                    ChgFlg22 = False
                    ChgFlg23 = False
                    ChgFlg10 = False
                    ChgFlg8 = False
                    ChgFlg6 = True
                    ChgFlg13 = False
                    ChgFlg14 = False
                    ChgFlg16 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg11 = False
                    ChgFlg20 = False
                    ChgFlg12 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg19 = False
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg13: VOC_SWITCHED_OFF_ANTIVALENT into the antivalent OFF delay on
                ' Switched_Off, still subject to the guard.
                If ChgFlg10p And Chg10NewExpr13 And (Not Chg10Expr13) Then
                    ChgFlg5 = False
                    ChgFlg18 = False
                    ChgFlg21 = False
                    ChgFlg17 = False
                    ChgFlg22 = False
                    ChgFlg23 = False
                    ChgFlg10 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg13 = True
                    ChgFlg14 = False
                    ChgFlg16 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg11 = False
                    ChgFlg20 = False
                    ChgFlg12 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg19 = False
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg14: VOC_SWITCHED_ON_ANTIVALENT to VOC_SWITCHED_OFF_ANTIVALENT on the
                ' switch-off or disturbance condition.
                If ChgFlg11p And Chg11NewExpr14 And (Not Chg11Expr14) Then
                    ChgFlg5 = False
                    ChgFlg18 = False
                    ChgFlg21 = False
                    ChgFlg17 = False
                    ChgFlg22 = False
                    ChgFlg23 = False
                    ChgFlg10 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg13 = False
                    ChgFlg14 = True
                    ChgFlg16 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg11 = False
                    ChgFlg20 = False
                    ChgFlg12 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg19 = False
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg16: equivalent OFF delay to VOC_SWITCHED_OFF_EQUIVALENT on the switch-off
                ' or disturbance condition.
                If ChgFlg12p And Chg12NewExpr16 And (Not Chg12Expr16) Then
                    ChgFlg5 = False
                    ChgFlg18 = False
                    ChgFlg21 = False
                    ChgFlg17 = False
                    ChgFlg22 = False
                    ChgFlg23 = False
                    ChgFlg10 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg13 = False
                    ChgFlg14 = False
                    ChgFlg16 = True
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg11 = False
                    ChgFlg20 = False
                    ChgFlg12 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg19 = False
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg1: Flashing starting during ON_CYCLE applies the ON pattern through
                ' bc1_Flashing_On_Cycle.
                If ChgFlg13p And Chg13NewExpr1 And (Not Chg13Expr1) Then
                    ChgFlg5 = False
                    ChgFlg18 = False
                    ChgFlg21 = False
                    ChgFlg17 = False
                    ChgFlg22 = False
                    ChgFlg23 = False
                    ChgFlg10 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg13 = False
                    ChgFlg14 = False
                    ChgFlg16 = False
                    ChgFlg1 = True
                    ChgFlg2 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg11 = False
                    ChgFlg20 = False
                    ChgFlg12 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg19 = False
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg2: Flashing starting during OFF_CYCLE applies the OFF pattern through
                ' bc2_Flashing_Off_Cycle.
                If ChgFlg14p And Chg14NewExpr2 And (Not Chg14Expr2) Then
                    ChgFlg5 = False
                    ChgFlg18 = False
                    ChgFlg21 = False
                    ChgFlg17 = False
                    ChgFlg22 = False
                    ChgFlg23 = False
                    ChgFlg10 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg13 = False
                    ChgFlg14 = False
                    ChgFlg16 = False
                    ChgFlg1 = False
                    ChgFlg2 = True
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg11 = False
                    ChgFlg20 = False
                    ChgFlg12 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg19 = False
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg3: ROC_SWITCHED_OFF into the ROC ON delay on Switched_On, still subject to
                ' the guard.
                If ChgFlg15p And Chg15NewExpr3 And (Not Chg15Expr3) Then
                    ChgFlg5 = False
                    ChgFlg18 = False
                    ChgFlg21 = False
                    ChgFlg17 = False
                    ChgFlg22 = False
                    ChgFlg23 = False
                    ChgFlg10 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg13 = False
                    ChgFlg14 = False
                    ChgFlg16 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg3 = True
                    ChgFlg9 = False
                    ChgFlg11 = False
                    ChgFlg20 = False
                    ChgFlg12 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg19 = False
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg9: ROC ON delay back to ROC_SWITCHED_OFF on Switched_Off.
                If ChgFlg16p And Chg16NewExpr9 And (Not Chg16Expr9) Then
                    ChgFlg5 = False
                    ChgFlg18 = False
                    ChgFlg21 = False
                    ChgFlg17 = False
                    ChgFlg22 = False
                    ChgFlg23 = False
                    ChgFlg10 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg13 = False
                    ChgFlg14 = False
                    ChgFlg16 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg3 = False
                    ChgFlg9 = True
                    ChgFlg11 = False
                    ChgFlg20 = False
                    ChgFlg12 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg19 = False
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg11: VOC_SWITCHED_ON_EQUIVALENT to VOC_SWITCHED_OFF_EQUIVALENT on the
                ' switch-off or disturbance condition.
                If ChgFlg17p And Chg17NewExpr11 And (Not Chg17Expr11) Then
                    ChgFlg5 = False
                    ChgFlg18 = False
                    ChgFlg21 = False
                    ChgFlg17 = False
                    ChgFlg22 = False
                    ChgFlg23 = False
                    ChgFlg10 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg13 = False
                    ChgFlg14 = False
                    ChgFlg16 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg11 = True
                    ChgFlg20 = False
                    ChgFlg12 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg19 = False
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg20: antivalent ON delay to VOC_SWITCHED_OFF_ANTIVALENT on the switch-off
                ' or disturbance condition.
                If ChgFlg18p And Chg18NewExpr20 And (Not Chg18Expr20) Then
                    ChgFlg5 = False
                    ChgFlg18 = False
                    ChgFlg21 = False
                    ChgFlg17 = False
                    ChgFlg22 = False
                    ChgFlg23 = False
                    ChgFlg10 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg13 = False
                    ChgFlg14 = False
                    ChgFlg16 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg11 = False
                    ChgFlg20 = True
                    ChgFlg12 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg19 = False
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg12: VOC_SWITCHED_ON_EQUIVALENT into the equivalent OFF delay on
                ' Switched_Off.
                If ChgFlg19p And Chg19NewExpr12 And (Not Chg19Expr12) Then
                    ChgFlg5 = False
                    ChgFlg18 = False
                    ChgFlg21 = False
                    ChgFlg17 = False
                    ChgFlg22 = False
                    ChgFlg23 = False
                    ChgFlg10 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg13 = False
                    ChgFlg14 = False
                    ChgFlg16 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg11 = False
                    ChgFlg20 = False
                    ChgFlg12 = True
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg19 = False
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg7: ROC OFF delay back to ROC_SWITCHED_ON on Switched_On.
                If ChgFlg20p And Chg20NewExpr7 And (Not Chg20Expr7) Then
                    ChgFlg5 = False
                    ChgFlg18 = False
                    ChgFlg21 = False
                    ChgFlg17 = False
                    ChgFlg22 = False
                    ChgFlg23 = False
                    ChgFlg10 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg13 = False
                    ChgFlg14 = False
                    ChgFlg16 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg11 = False
                    ChgFlg20 = False
                    ChgFlg12 = False
                    ChgFlg7 = True
                    ChgFlg4 = False
                    ChgFlg19 = False
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg4: ROC_SWITCHED_ON to ROC_SWITCHED_OFF on the switch-off or disturbance
                ' condition.
                If ChgFlg21p And Chg21NewExpr4 And (Not Chg21Expr4) Then
                    ChgFlg5 = False
                    ChgFlg18 = False
                    ChgFlg21 = False
                    ChgFlg17 = False
                    ChgFlg22 = False
                    ChgFlg23 = False
                    ChgFlg10 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg13 = False
                    ChgFlg14 = False
                    ChgFlg16 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg11 = False
                    ChgFlg20 = False
                    ChgFlg12 = False
                    ChgFlg7 = False
                    ChgFlg4 = True
                    ChgFlg19 = False
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg19: antivalent OFF delay to VOC_SWITCHED_OFF_ANTIVALENT on Switched_On.
                If ChgFlg22p And Chg22NewExpr19 And (Not Chg22Expr19) Then
                    ChgFlg5 = False
                    ChgFlg18 = False
                    ChgFlg21 = False
                    ChgFlg17 = False
                    ChgFlg22 = False
                    ChgFlg23 = False
                    ChgFlg10 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg13 = False
                    ChgFlg14 = False
                    ChgFlg16 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg11 = False
                    ChgFlg20 = False
                    ChgFlg12 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg19 = True
                    ChgFlg15 = False
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
                ' ChgFlg15: VOC_SWITCHED_ON_ANTIVALENT into the antivalent ON delay on
                ' Switched_On.
                If ChgFlg23p And Chg23NewExpr15 And (Not Chg23Expr15) Then
                    ChgFlg5 = False
                    ChgFlg18 = False
                    ChgFlg21 = False
                    ChgFlg17 = False
                    ChgFlg22 = False
                    ChgFlg23 = False
                    ChgFlg10 = False
                    ChgFlg8 = False
                    ChgFlg6 = False
                    ChgFlg13 = False
                    ChgFlg14 = False
                    ChgFlg16 = False
                    ChgFlg1 = False
                    ChgFlg2 = False
                    ChgFlg3 = False
                    ChgFlg9 = False
                    ChgFlg11 = False
                    ChgFlg20 = False
                    ChgFlg12 = False
                    ChgFlg7 = False
                    ChgFlg4 = False
                    ChgFlg19 = False
                    ChgFlg15 = True
                    OperatedStates = ""
                    Call RtsRunToCompletion(StartTrigger, True)
                End If
            End While
            ' Every flag ends False, so no change trigger stays armed between calls.
            ChgFlg5 = False
            ChgFlg18 = False
            ChgFlg21 = False
            ChgFlg17 = False
            ChgFlg22 = False
            ChgFlg23 = False
            ChgFlg10 = False
            ChgFlg8 = False
            ChgFlg6 = False
            ChgFlg13 = False
            ChgFlg14 = False
            ChgFlg16 = False
            ChgFlg1 = False
            ChgFlg2 = False
            ChgFlg3 = False
            ChgFlg9 = False
            ChgFlg11 = False
            ChgFlg20 = False
            ChgFlg12 = False
            ChgFlg7 = False
            ChgFlg4 = False
            ChgFlg19 = False
            ChgFlg15 = False
        End Sub

        ''' <summary>
        ''' True only during a change pass, for a state not yet entered or exited in that pass, and
        ''' when the edge flag is set. The state check is a substring test on the pipe-terminated
        ''' list, so each id is matched together with its trailing pipe.
        ''' </summary>
        Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
            Dim TrigggerValue As Boolean = False
            If ChangeEventActive Then
                If Not OperatedStates.Contains(ThisState & "|") Then
                    If (ExprValue) Then
                        TrigggerValue = True
                    End If
                End If
            End If
            Return TrigggerValue
        End Function

        ''' <summary>
        ''' Rising-edge test: True only when the condition is true now and was false at the stored
        ''' value. Example: False then True gives True; True then True gives False; True then False
        ''' gives False.
        ''' </summary>
        Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
            Dim ChgFlg As Boolean = False
            If (ExprValue) And (Not LastExprValue) Then
                ChgFlg = True
            End If
            EvalTrigger = ChgFlg
        End Function

        ''' <summary>
        ''' True when any port's Decrement returned True. VB Or does not short-circuit, so Decrement
        ''' runs on all eight ports on every call; OrElse would skip the remaining ports after the
        ''' first True.
        ''' </summary>
        Function DecrementInPorts() As Boolean
            Dim AtLeastOne As Boolean = False
            AtLeastOne = AtLeastOne Or d13in_Switch_Off_Each_Physical_Ouput_Channel.Decrement()
            AtLeastOne = AtLeastOne Or D18in_Con_t_Flash_Duty_Cycle.Decrement()
            AtLeastOne = AtLeastOne Or D19in_Con_t_Flash_Period.Decrement()
            AtLeastOne = AtLeastOne Or d3in_Required_Channel_State.Decrement()
            AtLeastOne = AtLeastOne Or D4in_Con_Channel_Type.Decrement()
            AtLeastOne = AtLeastOne Or D5in_Con_t_Activation_Delay_ON.Decrement()
            AtLeastOne = AtLeastOne Or D6in_Con_t_Activation_Delay_OFF.Decrement()
            AtLeastOne = AtLeastOne Or d9in_Monitored_Disturbance_State.Decrement()
            DecrementInPorts = AtLeastOne
        End Function


        ''' <summary>
        ''' Applies the same mask setting to all eight input ports, so a condition that mixes ports
        ''' is read with every port in one mode.
        ''' </summary>
        Sub MaskInPorts(ByVal What As Boolean)
            d13in_Switch_Off_Each_Physical_Ouput_Channel.Mask(What)
            D18in_Con_t_Flash_Duty_Cycle.Mask(What)
            D19in_Con_t_Flash_Period.Mask(What)
            d3in_Required_Channel_State.Mask(What)
            D4in_Con_Channel_Type.Mask(What)
            D5in_Con_t_Activation_Delay_ON.Mask(What)
            D6in_Con_t_Activation_Delay_OFF.Mask(What)
            d9in_Monitored_Disturbance_State.Mask(What)
        End Sub
#End Region

#End Region

        ''' <summary>
        ''' Overridable, so a derived class can hand SMQueueStep a different queue.
        ''' </summary>
        Public Overridable Function GetQueue() As SMQueue Implements SMSupport.SMQueued.GetQueue
            Return TheQueue
        End Function

        ''' <summary>
        ''' Queue type whose dispatch records the sender; SMQueueStep drains it through
        ''' GetQueue().DispatchAllExisting.
        ''' </summary>
        Protected Class F_Control_Output_Channel_StateSMQueue
            Inherits SMQueue
            Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
                ' The assignment converts Target implicitly; a Target of another type raises
                ' InvalidCastException.
                Dim T As F_Control_Output_Channel_State = Target
                T.Sender = Msg.GetSender
                Select Case Msg.GetId()
                End Select
            End Sub
        End Class

        Public Class TypeConverter
            Inherits SMSupport.TypeConverterBase

        End Class

    End Class
End Namespace
