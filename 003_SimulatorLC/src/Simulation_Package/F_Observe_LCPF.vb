' Mirrors four observed inputs into four parallel state regions nested in one top state, and
' publishes a status string on an output port for each state entered. The regions are protection,
' obstacle detection, failure and monitoring parameter set. SMGInitialize must run first so that
' every region starts at its NotIn value. Each call to SMQueueStep does the following in order: on
' the very first call it performs default entry, then it dispatches queued messages, records the
' time in SMStep, and finally runs RunChangeEvents. RunChangeEvents turns rising edges of input
' conditions into ChgFlg flags and fires transitions through RtsRunToCompletion. OperatedStates
' ties these steps together by blocking states already touched in the current pass.
Imports System.ComponentModel
Imports SySimFWK
Imports VBSimLibs
Imports SMSupport.TypeConverterBase
Imports SimSupport.SimPrimitives
Imports SMSupport
Imports EventDataType

Namespace Simulation_Package
''' <summary>
''' ToolboxItem(False) from System.ComponentModel keeps the class out of a designer's toolbox, and
''' SMQueued obliges it to hand out its message queue through GetQueue.
''' </summary>
<ToolboxItem(False)>  
Public Class F_Observe_LCPF
    Implements SMQueued
#Region "Methods"
#Region "Declarations of local variables"
    ''' <summary>
    ''' The top state has only two values: inside OBSERVE_LCPF or not in it. Because the NotIn
    ''' member is last, a fresh instance's field holds the first member (OBSERVE_LCPF, value 0)
    ''' until SMGInitialize sets it to NotIn, and only the NotIn value lets RtsRunToCompletion
    ''' perform default entry.
    ''' </summary>
    Enum RtsF_Observe_LCPF_States
        RtsF_Observe_LCPF_States_OBSERVE_LCPF
        RtsF_Observe_LCPF_States_NotIn_F_Observe_LCPF
    End Enum
    ''' <summary>
    ''' Failure region: WAITING_2 is its initial state, entered by default. It is left only when the
    ''' failure input rises to True (to FAILURE_DETECTED) or to False (to NO_FAILURE_DETECTED).
    ''' </summary>
    Enum RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States
        RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States_NO_FAILURE_DETECTED
        RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States_FAILURE_DETECTED
        RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States_WAITING_2
        RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States_NotIn_OBSERVE_LCPF_FAILURE_STATE
    End Enum
    ''' <summary>
    ''' Monitoring region: two parameter sets and no waiting state. Default entry goes straight to
    ''' MONITORING_PARAMETER_SET_1, so that set's string is published as soon as the machine starts.
    ''' </summary>
    Enum RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States
        RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States_MONITORING_PARAMETER_SET_2
        RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States_MONITORING_PARAMETER_SET_1
        RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States_NotIn_OBSERVE_MONITORING_STATUS
    End Enum
    ''' <summary>
    ''' Obstacle region: WAITING_1 is its initial state. Every transition out of any obstacle state
    ''' also requires the Boolean use-obstacle-detection input to read True.
    ''' </summary>
    Enum RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States
        RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States_NO_OBSTACLE_IN_CONFLICT_AREA
        RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States_OBSTACLE_IN_CONFLICT_AREA
        RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States_WAITING_1
        RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States_NotIn_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE
    End Enum
    ''' <summary>
    ''' Protection region: WAITING is entered by default and is the only protection state that
    ''' writes nothing to the protection output port. The other three states mirror the string
    ''' values "Unprotected", "Protected" and "Idle" read from the protection input.
    ''' </summary>
    Enum RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States
        RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_UNPROTECTED
        RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_PROTECTED
        RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_IDLE
        RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_WAITING
        RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_NotIn_OBSERVE_LCPF_PROTECTION_STATE
    End Enum
    ''' <summary>
    ''' Holds NotIn only between SMGInitialize and the first RtsRunToCompletion. The only place it
    ''' becomes OBSERVE_LCPF is RtsEnter_OBSERVE_LCPF.
    ''' </summary>
    Private RtsCurrent_F_Observe_LCPF As RtsF_Observe_LCPF_States
    ''' <summary>
    ''' Active protection substate. RtsRunToCompletion reads it to pick candidate transitions,
    ''' RtsEnter_ methods set it, and RtsExitSSOf_OBSERVE_LCPF resets it to NotIn.
    ''' </summary>
    Private RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE As RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States
    ''' <summary>
    ''' Active obstacle substate. It changes only when the use-obstacle-detection input is True at
    ''' the moment a transition is tried.
    ''' </summary>
    Private RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE As RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States
    ''' <summary>
    ''' Active failure substate. It moves between detected and not detected on rising edges of the
    ''' Boolean failure input and of its negation.
    ''' </summary>
    Private RtsCurrent_OBSERVE_LCPF_FAILURE_STATE As RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States
    ''' <summary>
    ''' Active monitoring substate. It toggles between set 1 and set 2 on edges of the string
    ''' monitoring input.
    ''' </summary>
    Private RtsCurrent_OBSERVE_MONITORING_STATUS As RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States
    ''' <summary>
    ''' Semaphore created and then locked around the region resets in SMGInitialize. It is also
    ''' exposed by name through the get and set attribute handlers.
    ''' </summary>
    Private RtsBusy As SMSupport.RtsSemaphore
    ''' <summary>
    ''' Each number N pairs ChgFlgLastN, the condition value sampled at the previous
    ''' RunChangeEvents, with ChgFlgN, the rising-edge flag derived from it. Each ChgFlgN is read by
    ''' exactly one transition in RtsRunToCompletion.
    ''' </summary>
    Private ChgFlgLast19 As Boolean
    ''' <summary>
    ''' Raised when the monitoring input newly equals "Monitoring Parameter Set 2". It moves
    ''' MONITORING_PARAMETER_SET_1 to SET_2.
    ''' </summary>
    Private ChgFlg19 As Boolean
    Private ChgFlgLast7 As Boolean
    ''' <summary>
    ''' Raised when the protection input newly equals "Idle". It moves WAITING to IDLE.
    ''' </summary>
    Private ChgFlg7 As Boolean
    Private ChgFlgLast2 As Boolean
    ''' <summary>
    ''' Raised when the protection input newly equals "Protected". It moves UNPROTECTED to
    ''' PROTECTED.
    ''' </summary>
    Private ChgFlg2 As Boolean
    Private ChgFlgLast11 As Boolean
    ''' <summary>
    ''' Raised when the obstacle input newly reads False. It moves OBSTACLE_IN_CONFLICT_AREA to
    ''' NO_OBSTACLE_IN_CONFLICT_AREA, subject to the use-obstacle-detection gate.
    ''' </summary>
    Private ChgFlg11 As Boolean
    Private ChgFlgLast12 As Boolean
    ''' <summary>
    ''' Raised when the obstacle input newly reads True. It moves WAITING_1 to
    ''' OBSTACLE_IN_CONFLICT_AREA, subject to the gate.
    ''' </summary>
    Private ChgFlg12 As Boolean
    Private ChgFlgLast4 As Boolean
    ''' <summary>
    ''' Raised when the protection input newly equals "Unprotected". It moves PROTECTED to
    ''' UNPROTECTED.
    ''' </summary>
    Private ChgFlg4 As Boolean
    Private ChgFlgLast5 As Boolean
    ''' <summary>
    ''' Raised when the protection input newly equals "Protected". It moves IDLE to PROTECTED.
    ''' </summary>
    Private ChgFlg5 As Boolean
    Private ChgFlgLast17 As Boolean
    ''' <summary>
    ''' Raised when the failure input newly reads False. It moves WAITING_2 to NO_FAILURE_DETECTED.
    ''' </summary>
    Private ChgFlg17 As Boolean
    Private ChgFlgLast16 As Boolean
    ''' <summary>
    ''' Raised when the failure input newly reads True. It moves WAITING_2 to FAILURE_DETECTED.
    ''' </summary>
    Private ChgFlg16 As Boolean
    Private ChgFlgLast18 As Boolean
    ''' <summary>
    ''' Raised when the monitoring input newly equals "Monitoring Parameter Set 1". It moves
    ''' MONITORING_PARAMETER_SET_2 to SET_1.
    ''' </summary>
    Private ChgFlg18 As Boolean
    Private ChgFlgLast13 As Boolean
    ''' <summary>
    ''' Raised when the obstacle input newly reads False. It moves WAITING_1 to
    ''' NO_OBSTACLE_IN_CONFLICT_AREA, subject to the gate.
    ''' </summary>
    Private ChgFlg13 As Boolean
    Private ChgFlgLast3 As Boolean
    ''' <summary>
    ''' Raised when the protection input newly equals "Idle". It moves PROTECTED to IDLE.
    ''' </summary>
    Private ChgFlg3 As Boolean
    Private ChgFlgLast1 As Boolean
    ''' <summary>
    ''' Raised when the protection input newly equals "Idle". It moves UNPROTECTED to IDLE.
    ''' </summary>
    Private ChgFlg1 As Boolean
    Private ChgFlgLast14 As Boolean
    ''' <summary>
    ''' Raised when the failure input newly reads True. It moves NO_FAILURE_DETECTED to
    ''' FAILURE_DETECTED.
    ''' </summary>
    Private ChgFlg14 As Boolean
    Private ChgFlgLast8 As Boolean
    ''' <summary>
    ''' Raised when the protection input newly equals "Protected". It moves WAITING to PROTECTED.
    ''' </summary>
    Private ChgFlg8 As Boolean
    Private ChgFlgLast10 As Boolean
    ''' <summary>
    ''' Raised when the obstacle input newly reads True. It moves NO_OBSTACLE_IN_CONFLICT_AREA to
    ''' OBSTACLE_IN_CONFLICT_AREA, subject to the gate.
    ''' </summary>
    Private ChgFlg10 As Boolean
    Private ChgFlgLast9 As Boolean
    ''' <summary>
    ''' Raised when the protection input newly equals "Unprotected". It moves WAITING to
    ''' UNPROTECTED.
    ''' </summary>
    Private ChgFlg9 As Boolean
    Private ChgFlgLast6 As Boolean
    ''' <summary>
    ''' Raised when the protection input newly equals "Unprotected". It moves IDLE to UNPROTECTED.
    ''' </summary>
    Private ChgFlg6 As Boolean
    Private ChgFlgLast15 As Boolean
    ''' <summary>
    ''' Raised when the failure input newly reads False. It moves FAILURE_DETECTED to
    ''' NO_FAILURE_DETECTED.
    ''' </summary>
    Private ChgFlg15 As Boolean
    Private Const TickDivider As Single = 0.05
    ''' <summary>
    ''' Replaced on every SMStep with the time handed to SMQueueStep. Apart from that, only
    ''' SMGInitialize assigns it, with a new Time.
    ''' </summary>
    Private CurrentTime As SMSupport.Time
    ''' <summary>
    ''' Pipe-terminated list of ids of states entered or exited since the last reset.
    ''' RunChangeEvents empties it before each pass, and SenseTrigger refuses any transition whose
    ''' source id is already listed. Each entry ends in "|" so that Contains tests whole entries.
    ''' </summary>
    Private OperatedStates As String = ""
    ''' <summary>
    ''' False until the first SMQueueStep has looped RtsRunToCompletion to a standstill. After that
    ''' the startup loop is skipped on every later step.
    ''' </summary>
    Private SMStarted As Boolean

#End Region
    ''' <summary>
    ''' Tries candidate transitions in a fixed order and fires at most one per call, then exits.
    ''' Callers call it repeatedly to let several regions move. A transition fires only if its
    ''' region is in the source state and SenseTrigger accepts its flag. If none fires, it performs
    ''' default entry when the top state is NotIn. RetValue reports whether anything happened. With
    ''' ChangeEventsActive False, only default entry can occur.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        ' Set to the source state's id before each test so that SenseTrigger can check whether
        ' that state was already entered or exited during the current pass.
        Dim ThisState As String
        ' UNPROTECTED is tested against flags 1 and 2. Both come from the same string input being
        ' "Idle" or "Protected", so a main pass never raises both at once.
        If (RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_UNPROTECTED) Then
            ThisState = "1431a92f-5840-4a27-90d7-661b4825165e"
            ' ChgFlg1 is the rising edge of the protection input equalling "Idle".
            If (SenseTrigger(ChgFlg1,ChangeEventsActive, ThisState)) Then
                ' The order exit, then transition notification, then entry matters. The exit
                ' records UNPROTECTED in OperatedStates and notifies, and the entry then sets the
                ' region field and the output port, so the region field still names the source
                ' state while the exit's guard is checked.
                RtsExit_UNPROTECTED
                RtsNotify(Me, NotifyEnum.EventSend, "71cb25b4-bb6d-43f4-b563-2bd6d2ec9af0", 0, NullString)
                RtsEnter_IDLE
                ' Returning after one transition keeps each call to a single step. RunChangeEvents
                ' supplies the repeated calls and the startup loop keys off RetValue.
                RetValue = True
                Exit Sub
            End If
        End If
        If (RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_UNPROTECTED) Then
            ThisState = "1431a92f-5840-4a27-90d7-661b4825165e"
            ' ChgFlg2, the "Protected" edge, takes UNPROTECTED to PROTECTED and publishes
            ' "Protected".
            If (SenseTrigger(ChgFlg2,ChangeEventsActive, ThisState)) Then
                RtsExit_UNPROTECTED
                RtsNotify(Me, NotifyEnum.EventSend, "d4737512-5c7d-4707-9a49-b6af2bd16b86", 0, NullString)
                RtsEnter_PROTECTED
                RetValue = True
                Exit Sub
            End If
        End If
        ' From PROTECTED, the "Idle" edge (flag 3) is tested before the "Unprotected" edge (flag
        ' 4). Both cannot be raised in the same main pass.
        If (RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_PROTECTED) Then
            ThisState = "a59baf02-2f20-43c5-82d7-3e7f21dab024"
            If (SenseTrigger(ChgFlg3,ChangeEventsActive, ThisState)) Then
                RtsExit_PROTECTED
                RtsNotify(Me, NotifyEnum.EventSend, "40f5f34b-3686-4547-adb0-9b8840dd9e27", 0, NullString)
                RtsEnter_IDLE
                RetValue = True
                Exit Sub
            End If
        End If
        If (RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_PROTECTED) Then
            ThisState = "a59baf02-2f20-43c5-82d7-3e7f21dab024"
            ' ChgFlg4, the "Unprotected" edge, takes PROTECTED back to UNPROTECTED.
            If (SenseTrigger(ChgFlg4,ChangeEventsActive, ThisState)) Then
                RtsExit_PROTECTED
                RtsNotify(Me, NotifyEnum.EventSend, "141a8729-da7f-4445-ab60-b07ff750e912", 0, NullString)
                RtsEnter_UNPROTECTED
                RetValue = True
                Exit Sub
            End If
        End If
        ' From IDLE, flag 5 ("Protected") and flag 6 ("Unprotected") lead to the two other
        ' mirrored states.
        If (RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_IDLE) Then
            ThisState = "e85d3aee-f2f5-4d2b-adcb-0cdc9e341ad1"
            If (SenseTrigger(ChgFlg5,ChangeEventsActive, ThisState)) Then
                RtsExit_IDLE
                RtsNotify(Me, NotifyEnum.EventSend, "9f8ea5b6-6269-44b7-9347-a2a1d70ff12a", 0, NullString)
                RtsEnter_PROTECTED
                RetValue = True
                Exit Sub
            End If
        End If
        If (RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_IDLE) Then
            ThisState = "e85d3aee-f2f5-4d2b-adcb-0cdc9e341ad1"
            ' ChgFlg6 takes IDLE to UNPROTECTED and publishes "Unprotected".
            If (SenseTrigger(ChgFlg6,ChangeEventsActive, ThisState)) Then
                RtsExit_IDLE
                RtsNotify(Me, NotifyEnum.EventSend, "72b71a38-0193-46bc-8ff7-a6cbdd14b057", 0, NullString)
                RtsEnter_UNPROTECTED
                RetValue = True
                Exit Sub
            End If
        End If
        ' WAITING is left only on an edge, but every ChgFlgLast starts False. If the protection
        ' input already reads "Unprotected" at the first RunChangeEvents, flag 9 rises from False
        ' to True there and WAITING goes to UNPROTECTED on that first step.
        If (RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_WAITING) Then
            ThisState = "7ce5aa6f-4204-48f0-8306-76a724f45ac9"
            ' ChgFlg7, the "Idle" edge, takes WAITING to IDLE.
            If (SenseTrigger(ChgFlg7,ChangeEventsActive, ThisState)) Then
                RtsExit_WAITING
                RtsNotify(Me, NotifyEnum.EventSend, "8601ec2d-8460-4560-9f9a-f43b8810a46f", 0, NullString)
                RtsEnter_IDLE
                RetValue = True
                Exit Sub
            End If
        End If

        If (RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_WAITING) Then
            ThisState = "7ce5aa6f-4204-48f0-8306-76a724f45ac9"
            ' ChgFlg8, the "Protected" edge, takes WAITING to PROTECTED.
            If (SenseTrigger(ChgFlg8,ChangeEventsActive, ThisState)) Then
                RtsExit_WAITING
                RtsNotify(Me, NotifyEnum.EventSend, "dea46de0-e97c-4b3b-a0d8-d5cc4582d3af", 0, NullString)
                RtsEnter_PROTECTED
                RetValue = True
                Exit Sub
            End If
        End If

        If (RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_WAITING) Then
            ThisState = "7ce5aa6f-4204-48f0-8306-76a724f45ac9"
            ' ChgFlg9, the "Unprotected" edge, takes WAITING to UNPROTECTED. This is the last
            ' protection candidate in the order.
            If (SenseTrigger(ChgFlg9,ChangeEventsActive, ThisState)) Then
                RtsExit_WAITING
                RtsNotify(Me, NotifyEnum.EventSend, "41a7183b-5542-474e-9b16-44b20b327516", 0, NullString)
                RtsEnter_UNPROTECTED
                RetValue = True
                Exit Sub
            End If
        End If

        If (RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States_NO_OBSTACLE_IN_CONFLICT_AREA) Then
            ThisState = "802976b7-fc62-497a-8bd9-0d2363b5df49"
            ' VB And evaluates both operands, so the gate port is read on every test. If the gate
            ' reads False the transition does not fire, yet the edge is still stored in
            ' ChgFlgLast10 at the end of RunChangeEvents. Enabling the gate later does not replay
            ' an obstacle that appeared meanwhile.
            If (D109in_Con_Use_Obstacle_Detection.GetLatchedValue() And SenseTrigger(ChgFlg10,ChangeEventsActive, ThisState)) Then
                RtsExit_NO_OBSTACLE_IN_CONFLICT_AREA
                RtsNotify(Me, NotifyEnum.EventSend, "5c3a9974-16ac-4726-be8b-92eb52df3e52", 0, NullString)
                RtsEnter_OBSTACLE_IN_CONFLICT_AREA
                RetValue = True
                Exit Sub
            End If
        End If

        If (RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States_OBSTACLE_IN_CONFLICT_AREA) Then
            ThisState = "5e35d335-680c-410d-a7ec-4d5382de5dd4"
            ' Leaves OBSTACLE_IN_CONFLICT_AREA when the obstacle input drops to False while the
            ' gate is True, and publishes the no-obstacle text.
            If (D109in_Con_Use_Obstacle_Detection.GetLatchedValue() And SenseTrigger(ChgFlg11,ChangeEventsActive, ThisState)) Then
                RtsExit_OBSTACLE_IN_CONFLICT_AREA
                RtsNotify(Me, NotifyEnum.EventSend, "e247ec0c-57f8-41e8-96b8-70ba3e8ac140", 0, NullString)
                RtsEnter_NO_OBSTACLE_IN_CONFLICT_AREA
                RetValue = True
                Exit Sub
            End If
        End If
        If (RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States_WAITING_1) Then
            ThisState = "b2ceb386-d400-4a50-93ae-1a2f7a86cb6b"
            ' From WAITING_1, an obstacle rising edge with the gate on leads to
            ' OBSTACLE_IN_CONFLICT_AREA.
            If (D109in_Con_Use_Obstacle_Detection.GetLatchedValue() And SenseTrigger(ChgFlg12,ChangeEventsActive, ThisState)) Then
                RtsExit_WAITING_1
                RtsNotify(Me, NotifyEnum.EventSend, "7015c053-6dbf-43d6-b8ca-4aabb30c33b0", 0, NullString)
                RtsEnter_OBSTACLE_IN_CONFLICT_AREA
                RetValue = True
                Exit Sub
            End If
        End If
        If (RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States_WAITING_1) Then
            ThisState = "b2ceb386-d400-4a50-93ae-1a2f7a86cb6b"
            ' From WAITING_1, a rising edge of "no obstacle" with the gate on leads to
            ' NO_OBSTACLE_IN_CONFLICT_AREA.
            If (D109in_Con_Use_Obstacle_Detection.GetLatchedValue() And SenseTrigger(ChgFlg13,ChangeEventsActive, ThisState)) Then
                RtsExit_WAITING_1
                RtsNotify(Me, NotifyEnum.EventSend, "314cf229-48a8-45fa-9a7b-c0783d5a78c3", 0, NullString)
                RtsEnter_NO_OBSTACLE_IN_CONFLICT_AREA
                RetValue = True
                Exit Sub
            End If
        End If

        If (RtsCurrent_OBSERVE_LCPF_FAILURE_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States_NO_FAILURE_DETECTED) Then
            ThisState = "fba6ce5d-0c82-44ea-8a35-0aac10896646"
            ' ChgFlg14, the failure input turning True, moves NO_FAILURE_DETECTED to
            ' FAILURE_DETECTED and publishes "Failure present".
            If (SenseTrigger(ChgFlg14,ChangeEventsActive, ThisState)) Then
                RtsExit_NO_FAILURE_DETECTED
                RtsNotify(Me, NotifyEnum.EventSend, "1c25d060-74c9-467c-b3f0-b6b58ad9e9ae", 0, NullString)
                RtsEnter_FAILURE_DETECTED
                RetValue = True
                Exit Sub
            End If
        End If

        If (RtsCurrent_OBSERVE_LCPF_FAILURE_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States_FAILURE_DETECTED) Then
            ThisState = "ae094529-37d0-467e-ab7f-01f2c4947262"
            ' ChgFlg15, the failure input turning False, moves FAILURE_DETECTED back to
            ' NO_FAILURE_DETECTED.
            If (SenseTrigger(ChgFlg15,ChangeEventsActive, ThisState)) Then
                RtsExit_FAILURE_DETECTED
                RtsNotify(Me, NotifyEnum.EventSend, "54290180-3f18-4dd9-a179-d20c358aae22", 0, NullString)
                RtsEnter_NO_FAILURE_DETECTED
                RetValue = True
                Exit Sub
            End If
        End If

        If (RtsCurrent_OBSERVE_LCPF_FAILURE_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States_WAITING_2) Then
            ThisState = "d85d02b5-f7b7-4151-bf30-e55ae84b13a5"
            ' WAITING_2 resolves on whichever failure edge arrives first: True leads to
            ' FAILURE_DETECTED here, False to NO_FAILURE_DETECTED below.
            If (SenseTrigger(ChgFlg16,ChangeEventsActive, ThisState)) Then
                RtsExit_WAITING_2
                RtsNotify(Me, NotifyEnum.EventSend, "47a24c52-d9db-4800-b92a-61366b6d5801", 0, NullString)
                RtsEnter_FAILURE_DETECTED
                RetValue = True
                Exit Sub
            End If
        End If

        If (RtsCurrent_OBSERVE_LCPF_FAILURE_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States_WAITING_2) Then
            ThisState = "d85d02b5-f7b7-4151-bf30-e55ae84b13a5"
            ' ChgFlg17 takes WAITING_2 to NO_FAILURE_DETECTED.
            If (SenseTrigger(ChgFlg17,ChangeEventsActive, ThisState)) Then
                RtsExit_WAITING_2
                RtsNotify(Me, NotifyEnum.EventSend, "6446236f-082d-4139-88a5-ccbd52d35db9", 0, NullString)
                RtsEnter_NO_FAILURE_DETECTED
                RetValue = True
                Exit Sub
            End If
        End If
        If (RtsCurrent_OBSERVE_MONITORING_STATUS = RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States.RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States_MONITORING_PARAMETER_SET_2) Then
            ThisState = "9c5415ab-5513-4178-8442-4e164a5d8ae0"
            ' ChgFlg18, the input newly naming set 1, moves SET_2 to SET_1.
            If (SenseTrigger(ChgFlg18,ChangeEventsActive, ThisState)) Then
                RtsExit_MONITORING_PARAMETER_SET_2
                RtsNotify(Me, NotifyEnum.EventSend, "e52a087c-efed-49f2-b385-434a9fe80c44", 0, NullString)
                RtsEnter_MONITORING_PARAMETER_SET_1
                RetValue = True
                Exit Sub
            End If
        End If
        If (RtsCurrent_OBSERVE_MONITORING_STATUS = RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States.RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States_MONITORING_PARAMETER_SET_1) Then
            ThisState = "10226120-02d7-423e-8971-2554b95c461e"
            ' ChgFlg19, the input newly naming set 2, moves SET_1 to SET_2. At startup the region
            ' sits in SET_1, so an input already naming set 2 switches it on the first
            ' RunChangeEvents.
            If (SenseTrigger(ChgFlg19,ChangeEventsActive, ThisState)) Then
                RtsExit_MONITORING_PARAMETER_SET_1
                RtsNotify(Me, NotifyEnum.EventSend, "869ce920-a1b2-48bd-a88c-713653116a75", 0, NullString)
                RtsEnter_MONITORING_PARAMETER_SET_2
                RetValue = True
                Exit Sub
            End If
        End If
        ' Default entry is reached only when no transition fired and the top state is NotIn, which
        ' holds right after SMGInitialize. It is not gated by SenseTrigger, so it runs even with
        ' ChangeEventsActive False.
        If (RtsCurrent_F_Observe_LCPF = RtsF_Observe_LCPF_States.RtsF_Observe_LCPF_States_NotIn_F_Observe_LCPF) Then
            ThisState = "035de67b-e682-46cf-851a-646e24d2587a"
            ' Enter and Exit are reported for the initial pseudostate's id, followed by its
            ' outgoing transition, before any real state is entered.
            RtsNotify(Me, NotifyEnum.Enter, "035de67b-e682-46cf-851a-646e24d2587a", 0, NullString)
            RtsNotify(Me, NotifyEnum.Exit, "035de67b-e682-46cf-851a-646e24d2587a", 0, NullString)
            RtsNotify(Me, NotifyEnum.EventSend, "aa70a129-9b87-41a9-8062-5e58a68f7a05", 0, NullString)
            ' Enters the top state and then the default substate of each of the four regions.
            RtsDefault_OBSERVE_LCPF
            ' Returning True makes the startup loop in SMQueueStep call once more. That second
            ' call finds the top state active and no flags, and returns False.
            RetValue = True
        Else
            ' No transition fired and the machine is already inside the top state, so the caller's
            ' loop, if any, ends.
            RetValue = False
        End If
    End Sub

    ''' <summary>
    ''' Prepares the instance for stepping and must precede the first SMQueueStep. It registers the
    ''' model, creates the time, registers attribute and event callbacks, and puts every region to
    ''' NotIn under the RtsBusy lock. SingleStep is not read here.
    ''' </summary>
    Public Sub SMGInitialize(Optional SingleStep As Boolean = False)
        ' The same model id is returned by RtsGetAttributeValue for "$Model".
        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimInitialize
        CurrentTime = New Time
        ' Hands the three shared callbacks to the runtime as delegates, tagged with the class id
        ' that "$ClassID" also returns. External tools reach the state fields only through these
        ' delegates.
        RtsNotifySynchronous(Me, NotifyEnum.Initializing, "fc5c7c5f-4e05-493e-9bd2-3fcb88d0305d", 0, NullString, DirectCast(AddressOf RtsInjectEvent, DInjectEvent), DirectCast(AddressOf RtsGetAttributeValue, DGetAttribute), DirectCast(AddressOf RtsSetAttributeValue, DSetAttribute))
        ' The semaphore must exist before RtsLock uses it on the next line.
        RtsBase.RtsCreateSemaphore(RtsBusy)
        RtsBase.RtsLock(RtsBusy)
        ' Setting the top state to NotIn is what lets the first RtsRunToCompletion run default
        ' entry. Resetting the regions makes the state fields read consistently until that
        ' happens.
        RtsCurrent_F_Observe_LCPF = RtsF_Observe_LCPF_States.RtsF_Observe_LCPF_States_NotIn_F_Observe_LCPF
        RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_NotIn_OBSERVE_LCPF_PROTECTION_STATE
        RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States_NotIn_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE
        RtsCurrent_OBSERVE_LCPF_FAILURE_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States_NotIn_OBSERVE_LCPF_FAILURE_STATE
        RtsCurrent_OBSERVE_MONITORING_STATUS = RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States.RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States_NotIn_OBSERVE_MONITORING_STATUS
        ' The lock is released before returning, so RtsBusy is unlocked between calls.
        RtsBase.RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Removes this instance from the runtime's registration. No state fields or ports are reset.
    ''' </summary>
    Public Sub SMGTerminate()
        RtsUnregister(Me)
    End Sub

    ''' <summary>
    ''' Enters the top state. It records its id, notifies the runtime, names it to SimCore, and sets
    ''' the top field. It writes no output port.
    ''' </summary>
    Private Sub RtsEnter_OBSERVE_LCPF()
        ' The id is added only once per pass, so repeated entries do not grow the string.
        If (Not OperatedStates.Contains("90bcbc11-4f83-4e9a-b625-c4d35a9b2e00|")) Then OperatedStates += ("90bcbc11-4f83-4e9a-b625-c4d35a9b2e00|")
        RtsNotify(Me, NotifyEnum.Enter, "90bcbc11-4f83-4e9a-b625-c4d35a9b2e00", 0, NullString)
        ' SimCore receives both the id and a readable path. Substates use
        ' "OBSERVE_LCPF::region::state" paths.
        Me.SimCore.EnterState("90bcbc11-4f83-4e9a-b625-c4d35a9b2e00", "OBSERVE_LCPF")
        RtsCurrent_F_Observe_LCPF = RtsF_Observe_LCPF_States.RtsF_Observe_LCPF_States_OBSERVE_LCPF
    End Sub
    ''' <summary>
    ''' Each entry method follows the same order: record the id, notify Enter, tell SimCore, set the
    ''' region field, publish the output. Here "Unprotected" is published, the same text as the
    ''' protection input value that leads here from PROTECTED, IDLE or WAITING.
    ''' </summary>
    Private Sub RtsEnter_UNPROTECTED()
        If (Not OperatedStates.Contains("1431a92f-5840-4a27-90d7-661b4825165e|")) Then OperatedStates += ("1431a92f-5840-4a27-90d7-661b4825165e|")
        RtsNotify(Me, NotifyEnum.Enter, "1431a92f-5840-4a27-90d7-661b4825165e", 0, NullString)
        Me.SimCore.EnterState("1431a92f-5840-4a27-90d7-661b4825165e", "OBSERVE_LCPF::OBSERVE_LCPF_PROTECTION_STATE::UNPROTECTED")
        RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_UNPROTECTED
        d3out_LCPF_Protection_State.SetValue("Unprotected")
    End Sub
    ''' <summary>
    ''' Publishes "Protected", reached on the "Protected" edge from UNPROTECTED, IDLE or WAITING.
    ''' </summary>
    Private Sub RtsEnter_PROTECTED()
        If (Not OperatedStates.Contains("a59baf02-2f20-43c5-82d7-3e7f21dab024|")) Then OperatedStates += ("a59baf02-2f20-43c5-82d7-3e7f21dab024|")
        RtsNotify(Me, NotifyEnum.Enter, "a59baf02-2f20-43c5-82d7-3e7f21dab024", 0, NullString)
        Me.SimCore.EnterState("a59baf02-2f20-43c5-82d7-3e7f21dab024", "OBSERVE_LCPF::OBSERVE_LCPF_PROTECTION_STATE::PROTECTED")
        RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_PROTECTED
        d3out_LCPF_Protection_State.SetValue("Protected")
    End Sub
    ''' <summary>
    ''' Publishes "Idle", reached on the "Idle" edge from UNPROTECTED, PROTECTED or WAITING.
    ''' </summary>
    Private Sub RtsEnter_IDLE()
        If (Not OperatedStates.Contains("e85d3aee-f2f5-4d2b-adcb-0cdc9e341ad1|")) Then OperatedStates += ("e85d3aee-f2f5-4d2b-adcb-0cdc9e341ad1|")
        RtsNotify(Me, NotifyEnum.Enter, "e85d3aee-f2f5-4d2b-adcb-0cdc9e341ad1", 0, NullString)
        Me.SimCore.EnterState("e85d3aee-f2f5-4d2b-adcb-0cdc9e341ad1", "OBSERVE_LCPF::OBSERVE_LCPF_PROTECTION_STATE::IDLE")
        RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_IDLE
        d3out_LCPF_Protection_State.SetValue("Idle")
    End Sub
    ''' <summary>
    ''' Sets the field but writes no protection output, so the port keeps whatever value it already
    ''' held. WAITING is reached only through default entry.
    ''' </summary>
    Private Sub RtsEnter_WAITING()
        If (Not OperatedStates.Contains("7ce5aa6f-4204-48f0-8306-76a724f45ac9|")) Then OperatedStates += ("7ce5aa6f-4204-48f0-8306-76a724f45ac9|")
        RtsNotify(Me, NotifyEnum.Enter, "7ce5aa6f-4204-48f0-8306-76a724f45ac9", 0, NullString)
        Me.SimCore.EnterState("7ce5aa6f-4204-48f0-8306-76a724f45ac9", "OBSERVE_LCPF::OBSERVE_LCPF_PROTECTION_STATE::WAITING")
        RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_WAITING
    End Sub

    ''' <summary>
    ''' Publishes the no-obstacle text on the obstacle status port.
    ''' </summary>
    Private Sub RtsEnter_NO_OBSTACLE_IN_CONFLICT_AREA()
        If (Not OperatedStates.Contains("802976b7-fc62-497a-8bd9-0d2363b5df49|")) Then OperatedStates += ("802976b7-fc62-497a-8bd9-0d2363b5df49|")
        RtsNotify(Me, NotifyEnum.Enter, "802976b7-fc62-497a-8bd9-0d2363b5df49", 0, NullString)
        Me.SimCore.EnterState("802976b7-fc62-497a-8bd9-0d2363b5df49", "OBSERVE_LCPF::OBSERVE_LCPF_OBSTACLE_DETECTION_STATE::NO_OBSTACLE_IN_CONFLICT_AREA")
        RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States_NO_OBSTACLE_IN_CONFLICT_AREA
        d4out_Obstacle_Detection_Status.SetValue("No obstacle in the conflict area")
    End Sub
    ''' <summary>
    ''' Publishes the obstacle-detected text on the obstacle status port.
    ''' </summary>
    Private Sub RtsEnter_OBSTACLE_IN_CONFLICT_AREA()
        If (Not OperatedStates.Contains("5e35d335-680c-410d-a7ec-4d5382de5dd4|")) Then OperatedStates += ("5e35d335-680c-410d-a7ec-4d5382de5dd4|")
        RtsNotify(Me, NotifyEnum.Enter, "5e35d335-680c-410d-a7ec-4d5382de5dd4", 0, NullString)
        Me.SimCore.EnterState("5e35d335-680c-410d-a7ec-4d5382de5dd4", "OBSERVE_LCPF::OBSERVE_LCPF_OBSTACLE_DETECTION_STATE::OBSTACLE_IN_CONFLICT_AREA")
        RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States_OBSTACLE_IN_CONFLICT_AREA
        d4out_Obstacle_Detection_Status.SetValue("Obstacle detected in the conflict area")
    End Sub
    ''' <summary>
    ''' Like WAITING, this initial obstacle state writes no output. Its SimCore path ends in
    ''' "WAITING", not "WAITING_1".
    ''' </summary>
    Private Sub RtsEnter_WAITING_1()
        If (Not OperatedStates.Contains("b2ceb386-d400-4a50-93ae-1a2f7a86cb6b|")) Then OperatedStates += ("b2ceb386-d400-4a50-93ae-1a2f7a86cb6b|")
        RtsNotify(Me, NotifyEnum.Enter, "b2ceb386-d400-4a50-93ae-1a2f7a86cb6b", 0, NullString)
        Me.SimCore.EnterState("b2ceb386-d400-4a50-93ae-1a2f7a86cb6b", "OBSERVE_LCPF::OBSERVE_LCPF_OBSTACLE_DETECTION_STATE::WAITING")
        RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States_WAITING_1
    End Sub

    ''' <summary>
    ''' Publishes "No failure present" on the failure state port.
    ''' </summary>
    Private Sub RtsEnter_NO_FAILURE_DETECTED()
        If (Not OperatedStates.Contains("fba6ce5d-0c82-44ea-8a35-0aac10896646|")) Then OperatedStates += ("fba6ce5d-0c82-44ea-8a35-0aac10896646|")
        RtsNotify(Me, NotifyEnum.Enter, "fba6ce5d-0c82-44ea-8a35-0aac10896646", 0, NullString)
        Me.SimCore.EnterState("fba6ce5d-0c82-44ea-8a35-0aac10896646", "OBSERVE_LCPF::OBSERVE_LCPF_FAILURE_STATE::NO_FAILURE_DETECTED")
        RtsCurrent_OBSERVE_LCPF_FAILURE_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States_NO_FAILURE_DETECTED
        d74out_LCPF_Failure_State.SetValue("No failure present")
    End Sub
    ''' <summary>
    ''' Publishes "Failure present" on the failure state port.
    ''' </summary>
    Private Sub RtsEnter_FAILURE_DETECTED()
        If (Not OperatedStates.Contains("ae094529-37d0-467e-ab7f-01f2c4947262|")) Then OperatedStates += ("ae094529-37d0-467e-ab7f-01f2c4947262|")
        RtsNotify(Me, NotifyEnum.Enter, "ae094529-37d0-467e-ab7f-01f2c4947262", 0, NullString)
        Me.SimCore.EnterState("ae094529-37d0-467e-ab7f-01f2c4947262", "OBSERVE_LCPF::OBSERVE_LCPF_FAILURE_STATE::FAILURE_DETECTED")
        RtsCurrent_OBSERVE_LCPF_FAILURE_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States_FAILURE_DETECTED
        d74out_LCPF_Failure_State.SetValue("Failure present")
    End Sub
    ''' <summary>
    ''' Initial failure state. It writes no output and is named "WAITING" in its SimCore path.
    ''' </summary>
    Private Sub RtsEnter_WAITING_2()
        If (Not OperatedStates.Contains("d85d02b5-f7b7-4151-bf30-e55ae84b13a5|")) Then OperatedStates += ("d85d02b5-f7b7-4151-bf30-e55ae84b13a5|")
        RtsNotify(Me, NotifyEnum.Enter, "d85d02b5-f7b7-4151-bf30-e55ae84b13a5", 0, NullString)
        Me.SimCore.EnterState("d85d02b5-f7b7-4151-bf30-e55ae84b13a5", "OBSERVE_LCPF::OBSERVE_LCPF_FAILURE_STATE::WAITING")
        RtsCurrent_OBSERVE_LCPF_FAILURE_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States_WAITING_2
    End Sub
    ''' <summary>
    ''' Publishes "Monitoring Parameter Set 2", the same text as the monitoring input value that
    ''' triggers this entry.
    ''' </summary>
    Private Sub RtsEnter_MONITORING_PARAMETER_SET_2()
        If (Not OperatedStates.Contains("9c5415ab-5513-4178-8442-4e164a5d8ae0|")) Then OperatedStates += ("9c5415ab-5513-4178-8442-4e164a5d8ae0|")
        RtsNotify(Me, NotifyEnum.Enter, "9c5415ab-5513-4178-8442-4e164a5d8ae0", 0, NullString)
        Me.SimCore.EnterState("9c5415ab-5513-4178-8442-4e164a5d8ae0", "OBSERVE_LCPF::OBSERVE_MONITORING_STATUS::MONITORING_PARAMETER_SET_2")
        RtsCurrent_OBSERVE_MONITORING_STATUS = RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States.RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States_MONITORING_PARAMETER_SET_2
        d9out_Changed_Monitoring_State.SetValue("Monitoring Parameter Set 2")
    End Sub
    ''' <summary>
    ''' Publishes "Monitoring Parameter Set 1". This is also the region's default state, so this
    ''' text is written on startup.
    ''' </summary>
    Private Sub RtsEnter_MONITORING_PARAMETER_SET_1()
        If (Not OperatedStates.Contains("10226120-02d7-423e-8971-2554b95c461e|")) Then OperatedStates += ("10226120-02d7-423e-8971-2554b95c461e|")
        RtsNotify(Me, NotifyEnum.Enter, "10226120-02d7-423e-8971-2554b95c461e", 0, NullString)
        Me.SimCore.EnterState("10226120-02d7-423e-8971-2554b95c461e", "OBSERVE_LCPF::OBSERVE_MONITORING_STATUS::MONITORING_PARAMETER_SET_1")
        RtsCurrent_OBSERVE_MONITORING_STATUS = RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States.RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States_MONITORING_PARAMETER_SET_1
        d9out_Changed_Monitoring_State.SetValue("Monitoring Parameter Set 1")
    End Sub

    ''' <summary>
    ''' Leaves the top state only if it is active, and delegates to RtsExitSSOf_OBSERVE_LCPF to exit
    ''' every region. The top field itself is not changed here.
    ''' </summary>
    Private Sub RtsExit_OBSERVE_LCPF()
        If (RtsCurrent_F_Observe_LCPF = RtsF_Observe_LCPF_States.RtsF_Observe_LCPF_States_OBSERVE_LCPF) Then
            RtsNotify(Me, NotifyEnum.Exit, "90bcbc11-4f83-4e9a-b625-c4d35a9b2e00", 0, NullString)
            RtsExitSSOf_OBSERVE_LCPF
        End If
    End Sub
    ''' <summary>
    ''' Guarded exit. If the region is no longer in UNPROTECTED, nothing is notified or recorded.
    ''' The region field is left unchanged because the following RtsEnter_ call overwrites it.
    ''' </summary>
    Private Sub RtsExit_UNPROTECTED()
        If (RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_UNPROTECTED) Then
            RtsNotify(Me, NotifyEnum.Exit, "1431a92f-5840-4a27-90d7-661b4825165e", 0, NullString)
            RtsExitSSOf_UNPROTECTED
        End If
    End Sub
    ''' <summary>
    ''' Same guard, notify and record pattern for PROTECTED.
    ''' </summary>
    Private Sub RtsExit_PROTECTED()
        If (RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_PROTECTED) Then
            RtsNotify(Me, NotifyEnum.Exit, "a59baf02-2f20-43c5-82d7-3e7f21dab024", 0, NullString)
            RtsExitSSOf_PROTECTED
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for IDLE. Only the IDLE-source transitions in RtsRunToCompletion reach it.
    ''' </summary>
    Private Sub RtsExit_IDLE()
        If (RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_IDLE) Then
            RtsNotify(Me, NotifyEnum.Exit, "e85d3aee-f2f5-4d2b-adcb-0cdc9e341ad1", 0, NullString)
            RtsExitSSOf_IDLE
        End If
    End Sub
    ''' <summary>
    ''' Exits WAITING. It is reached by flags 7, 8 and 9 and by the top-level exit.
    ''' </summary>
    Private Sub RtsExit_WAITING()
        If (RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_WAITING) Then
            RtsNotify(Me, NotifyEnum.Exit, "7ce5aa6f-4204-48f0-8306-76a724f45ac9", 0, NullString)
            RtsExitSSOf_WAITING
        End If
    End Sub

    ''' <summary>
    ''' Obstacle exits guard on the obstacle region field. They are reached only after the gate
    ''' check in RtsRunToCompletion passed, or from the top-level exit.
    ''' </summary>
    Private Sub RtsExit_NO_OBSTACLE_IN_CONFLICT_AREA()
        If (RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States_NO_OBSTACLE_IN_CONFLICT_AREA) Then
            RtsNotify(Me, NotifyEnum.Exit, "802976b7-fc62-497a-8bd9-0d2363b5df49", 0, NullString)
            RtsExitSSOf_NO_OBSTACLE_IN_CONFLICT_AREA
        End If
    End Sub
    Private Sub RtsExit_OBSTACLE_IN_CONFLICT_AREA()
        If (RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States_OBSTACLE_IN_CONFLICT_AREA) Then
            RtsNotify(Me, NotifyEnum.Exit, "5e35d335-680c-410d-a7ec-4d5382de5dd4", 0, NullString)
            RtsExitSSOf_OBSTACLE_IN_CONFLICT_AREA
        End If
    End Sub
    Private Sub RtsExit_WAITING_1()
        If (RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States_WAITING_1) Then
            RtsNotify(Me, NotifyEnum.Exit, "b2ceb386-d400-4a50-93ae-1a2f7a86cb6b", 0, NullString)
            RtsExitSSOf_WAITING_1
        End If
    End Sub

    ''' <summary>
    ''' Failure exits guard on the failure region field and record the source id via their
    ''' RtsExitSSOf_ helper.
    ''' </summary>
    Private Sub RtsExit_NO_FAILURE_DETECTED()
        If (RtsCurrent_OBSERVE_LCPF_FAILURE_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States_NO_FAILURE_DETECTED) Then
            RtsNotify(Me, NotifyEnum.Exit, "fba6ce5d-0c82-44ea-8a35-0aac10896646", 0, NullString)
            RtsExitSSOf_NO_FAILURE_DETECTED
        End If
    End Sub
    Private Sub RtsExit_FAILURE_DETECTED()
        If (RtsCurrent_OBSERVE_LCPF_FAILURE_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States_FAILURE_DETECTED) Then
            RtsNotify(Me, NotifyEnum.Exit, "ae094529-37d0-467e-ab7f-01f2c4947262", 0, NullString)
            RtsExitSSOf_FAILURE_DETECTED
        End If
    End Sub
    Private Sub RtsExit_WAITING_2()
        If (RtsCurrent_OBSERVE_LCPF_FAILURE_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States_WAITING_2) Then
            RtsNotify(Me, NotifyEnum.Exit, "d85d02b5-f7b7-4151-bf30-e55ae84b13a5", 0, NullString)
            RtsExitSSOf_WAITING_2
        End If
    End Sub
    ''' <summary>
    ''' Monitoring exits guard on the monitoring field. Each is paired with entry into the other
    ''' parameter set.
    ''' </summary>
    Private Sub RtsExit_MONITORING_PARAMETER_SET_2()
        If (RtsCurrent_OBSERVE_MONITORING_STATUS = RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States.RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States_MONITORING_PARAMETER_SET_2) Then
            RtsNotify(Me, NotifyEnum.Exit, "9c5415ab-5513-4178-8442-4e164a5d8ae0", 0, NullString)
            RtsExitSSOf_MONITORING_PARAMETER_SET_2
        End If
    End Sub
    Private Sub RtsExit_MONITORING_PARAMETER_SET_1()
        If (RtsCurrent_OBSERVE_MONITORING_STATUS = RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States.RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States_MONITORING_PARAMETER_SET_1) Then
            RtsNotify(Me, NotifyEnum.Exit, "10226120-02d7-423e-8971-2554b95c461e", 0, NullString)
            RtsExitSSOf_MONITORING_PARAMETER_SET_1
        End If
    End Sub
    ''' <summary>
    ''' Default entry for protection. It reports the region's initial pseudostate and its
    ''' transition, then enters WAITING.
    ''' </summary>
    Private Sub RtsDefault_OBSERVE_LCPF_PROTECTION_STATE()
        RtsNotify(Me, NotifyEnum.Enter, "516daac0-1e1f-4e45-9131-2ad63e0aab09", 0, NullString)
        RtsNotify(Me, NotifyEnum.Exit, "516daac0-1e1f-4e45-9131-2ad63e0aab09", 0, NullString)
        RtsNotify(Me, NotifyEnum.EventSend, "952bcb44-ac29-48c0-89c7-9c7eaab9e4cc", 0, NullString)
        RtsEnter_WAITING
    End Sub

    ''' <summary>
    ''' Enters the top state first so its Enter notification precedes those of the regions. The
    ''' regions are then defaulted in the order protection, obstacle, failure, monitoring.
    ''' </summary>
    Private Sub RtsDefault_OBSERVE_LCPF()
        RtsEnter_OBSERVE_LCPF()
        RtsDefault_OBSERVE_LCPF_PROTECTION_STATE
        RtsDefault_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE
        RtsDefault_OBSERVE_LCPF_FAILURE_STATE
        RtsDefault_OBSERVE_MONITORING_STATUS
    End Sub

    ''' <summary>
    ''' Default entry for the obstacle region ends in WAITING_1 without checking the gate input.
    ''' </summary>
    Private Sub RtsDefault_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE()
        RtsNotify(Me, NotifyEnum.Enter, "fa831e51-880b-4c80-8e96-f4fe90da2a47", 0, NullString)
        RtsNotify(Me, NotifyEnum.Exit, "fa831e51-880b-4c80-8e96-f4fe90da2a47", 0, NullString)
        RtsNotify(Me, NotifyEnum.EventSend, "635fd715-d166-4db1-85d6-05be0a70b35b", 0, NullString)
        RtsEnter_WAITING_1
    End Sub

    ''' <summary>
    ''' Default entry for the failure region ends in WAITING_2.
    ''' </summary>
    Private Sub RtsDefault_OBSERVE_LCPF_FAILURE_STATE()
        RtsNotify(Me, NotifyEnum.Enter, "23aef398-5af9-49a1-bff2-5a0674cef65f", 0, NullString)
        RtsNotify(Me, NotifyEnum.Exit, "23aef398-5af9-49a1-bff2-5a0674cef65f", 0, NullString)
        RtsNotify(Me, NotifyEnum.EventSend, "a23cef8c-1dc1-47d5-a869-87a683b1b5cc", 0, NullString)
        RtsEnter_WAITING_2
    End Sub

    ''' <summary>
    ''' Default entry for the monitoring region goes directly to SET_1 and so writes its output
    ''' immediately.
    ''' </summary>
    Private Sub RtsDefault_OBSERVE_MONITORING_STATUS()
        RtsNotify(Me, NotifyEnum.Enter, "e2e00a11-88ce-4f52-bbbc-4e6fb9b7648c", 0, NullString)
        RtsNotify(Me, NotifyEnum.Exit, "e2e00a11-88ce-4f52-bbbc-4e6fb9b7648c", 0, NullString)
        RtsNotify(Me, NotifyEnum.EventSend, "f628577f-0b21-4683-ab81-78928049a207", 0, NullString)
        RtsEnter_MONITORING_PARAMETER_SET_1
    End Sub

    ''' <summary>
    ''' Registered in SMGInitialize as the inject callback. The class declares no events, so
    ''' RetValue keeps whatever the caller passed in.
    ''' </summary>
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_Observe_LCPF)
        ' No events in this class
    End Sub

    ''' <summary>
    ''' Answers attribute reads from the runtime by name. State fields are formatted into Value by
    ''' ConvertToString, whose status code becomes RetValue. Names starting with "$" return fixed
    ''' text. buflen is not consulted in this method.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Observe_LCPF)
        ' An unknown name leaves result 0 and Value as passed in.
        Dim result As Integer = 0
        ' Each test is a separate If, so one name can match several lines. The last match decides
        ' result, and these lines return the same field each time.
        If Name = "RtsCurrent_F_Observe_LCPF" Then result = ConvertToString(Value, pInstance.RtsCurrent_F_Observe_LCPF, "RtsF_Observe_LCPF_States")
        If Name = "RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE" Then result = ConvertToString(Value, pInstance.RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE, "RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States")
        If Name = "RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE" Then result = ConvertToString(Value, pInstance.RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE, "RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States")
        If Name = "RtsCurrent_OBSERVE_LCPF_FAILURE_STATE" Then result = ConvertToString(Value, pInstance.RtsCurrent_OBSERVE_LCPF_FAILURE_STATE, "RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States")
        If Name = "RtsCurrent_OBSERVE_MONITORING_STATUS" Then result = ConvertToString(Value, pInstance.RtsCurrent_OBSERVE_MONITORING_STATUS, "RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States")
        If Name = "RtsBusy" Then result = ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")

        If Name = "RtsCurrent_F_Observe_LCPF" Then result = ConvertToString(Value, pInstance.RtsCurrent_F_Observe_LCPF, "RtsF_Observe_LCPF_States")
        If Name = "RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE" Then result = ConvertToString(Value, pInstance.RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE, "RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States")
        If Name = "RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE" Then result = ConvertToString(Value, pInstance.RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE, "RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States")
        If Name = "RtsCurrent_OBSERVE_LCPF_FAILURE_STATE" Then result = ConvertToString(Value, pInstance.RtsCurrent_OBSERVE_LCPF_FAILURE_STATE, "RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States")
        If Name = "RtsCurrent_OBSERVE_MONITORING_STATUS" Then result = ConvertToString(Value, pInstance.RtsCurrent_OBSERVE_MONITORING_STATUS, "RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States")
        If Name = "RtsBusy" Then result = ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        ' Matches the class id passed to RtsNotifySynchronous in SMGInitialize.
        If Name = "$ClassID" Then Value = "fc5c7c5f-4e05-493e-9bd2-3fcb88d0305d"
        ' Matches the id given to SimSetModelId in SMGInitialize.
        If Name = "$Model" Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        ' The list is the count followed by "|"-separated names.
        If Name = "$AttributeNames" Then
            ' The leading "12" equals the number of names appended below: six names, each added
            ' twice.
            Value = "12"
            'Simulation Attributes
            Value += "|" + "RtsCurrent_F_Observe_LCPF"
            Value += "|" + "RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE"
            Value += "|" + "RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE"
            Value += "|" + "RtsCurrent_OBSERVE_LCPF_FAILURE_STATE"
            Value += "|" + "RtsCurrent_OBSERVE_MONITORING_STATUS"
            'Dispatch Elements are not shared in this class
            Value += "|" + "RtsBusy"
            ' No shared variables in this class
            'Silly way of introducing a private variable in method implementation by multiply defining state variable
            Value += "|" + "RtsCurrent_F_Observe_LCPF"
            Value += "|" + "RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE"
            Value += "|" + "RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE"
            Value += "|" + "RtsCurrent_OBSERVE_LCPF_FAILURE_STATE"
            Value += "|" + "RtsCurrent_OBSERVE_MONITORING_STATUS"

            Value += "|" + "RtsBusy"
        End If
        ' Value was changed in place as a ByRef argument. Only the status goes back through
        ' RetValue.
        RetValue = result
    End Sub

    ''' <summary>
    ''' Writes a state field from text via ConvertFromString. This path calls no RtsEnter_ or
    ''' RtsExit_ method, so it sends no notifications and writes no output port.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Observe_LCPF)
        ' Names that match no field leave result 0 and change nothing.
        Dim result As Integer = 0
        If Name = "RtsCurrent_F_Observe_LCPF" Then
            ' The target enum type is passed so the text can be parsed into the right member.
            result = ConvertFromString(pInstance.RtsCurrent_F_Observe_LCPF, Value, "RtsF_Observe_LCPF_States", GetType(RtsF_Observe_LCPF_States))
        End If

        If Name = "RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE" Then
            result = ConvertFromString(pInstance.RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE, Value, "RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States", GetType(RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States))
        End If

        If Name = "RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE" Then
            result = ConvertFromString(pInstance.RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE, Value, "RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States", GetType(RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States))
        End If

        If Name = "RtsCurrent_OBSERVE_LCPF_FAILURE_STATE" Then
            result = ConvertFromString(pInstance.RtsCurrent_OBSERVE_LCPF_FAILURE_STATE, Value, "RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States", GetType(RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States))
        End If

        If Name = "RtsCurrent_OBSERVE_MONITORING_STATUS" Then
            result = ConvertFromString(pInstance.RtsCurrent_OBSERVE_MONITORING_STATUS, Value, "RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States", GetType(RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States))
        End If

        ' Even the semaphore field can be replaced from text through this handler.
        If Name = "RtsBusy" Then
            result = ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        End If
        ' No shared variables in this class
        RetValue = result
    End Sub

    ''' <summary>
    ''' Exits the active substate of each region in turn, then marks that region NotIn. After this,
    ''' no region names a real state.
    ''' </summary>
    Private Sub RtsExitSSOf_OBSERVE_LCPF()
        If (Not OperatedStates.Contains("90bcbc11-4f83-4e9a-b625-c4d35a9b2e00|")) Then OperatedStates += ("90bcbc11-4f83-4e9a-b625-c4d35a9b2e00|")
        ' A region already at NotIn matches no Case and is simply set to NotIn again.
        Select Case (RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE)
            Case RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_UNPROTECTED
                RtsExit_UNPROTECTED
            Case RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_PROTECTED
                RtsExit_PROTECTED
            Case RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_IDLE
                RtsExit_IDLE
            Case RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_WAITING
                RtsExit_WAITING
        End Select
        ' The NotIn value is set after the substate exit, because the substate exit's guard needs
        ' the old value to fire.
        RtsCurrent_OBSERVE_LCPF_PROTECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_PROTECTION_STATE_States_NotIn_OBSERVE_LCPF_PROTECTION_STATE
        Select Case (RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE)
            Case RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States_NO_OBSTACLE_IN_CONFLICT_AREA
                RtsExit_NO_OBSTACLE_IN_CONFLICT_AREA
            Case RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States_OBSTACLE_IN_CONFLICT_AREA
                RtsExit_OBSTACLE_IN_CONFLICT_AREA
            Case RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States_WAITING_1
                RtsExit_WAITING_1
        End Select
        RtsCurrent_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_OBSTACLE_DETECTION_STATE_States_NotIn_OBSERVE_LCPF_OBSTACLE_DETECTION_STATE
        Select Case (RtsCurrent_OBSERVE_LCPF_FAILURE_STATE)
            Case RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States_NO_FAILURE_DETECTED
                RtsExit_NO_FAILURE_DETECTED
            Case RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States_FAILURE_DETECTED
                RtsExit_FAILURE_DETECTED
            Case RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States_WAITING_2
                RtsExit_WAITING_2
        End Select
        RtsCurrent_OBSERVE_LCPF_FAILURE_STATE = RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States.RtsF_Observe_LCPFOBSERVE_LCPF_FAILURE_STATE_States_NotIn_OBSERVE_LCPF_FAILURE_STATE
        Select Case (RtsCurrent_OBSERVE_MONITORING_STATUS)
            Case RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States.RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States_MONITORING_PARAMETER_SET_2
                RtsExit_MONITORING_PARAMETER_SET_2
            Case RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States.RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States_MONITORING_PARAMETER_SET_1
                RtsExit_MONITORING_PARAMETER_SET_1
        End Select
        RtsCurrent_OBSERVE_MONITORING_STATUS = RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States.RtsF_Observe_LCPFOBSERVE_MONITORING_STATUS_States_NotIn_OBSERVE_MONITORING_STATUS
    End Sub
    ''' <summary>
    ''' Records the exited id so that SenseTrigger blocks further transitions out of this state in
    ''' the same pass. Each RtsExitSSOf_ helper does the same for its own state.
    ''' </summary>
    Private Sub RtsExitSSOf_UNPROTECTED()
        If (Not OperatedStates.Contains("1431a92f-5840-4a27-90d7-661b4825165e|")) Then OperatedStates += ("1431a92f-5840-4a27-90d7-661b4825165e|")
    End Sub
    Private Sub RtsExitSSOf_PROTECTED()
        If (Not OperatedStates.Contains("a59baf02-2f20-43c5-82d7-3e7f21dab024|")) Then OperatedStates += ("a59baf02-2f20-43c5-82d7-3e7f21dab024|")
    End Sub
    Private Sub RtsExitSSOf_IDLE()
        If (Not OperatedStates.Contains("e85d3aee-f2f5-4d2b-adcb-0cdc9e341ad1|")) Then OperatedStates += ("e85d3aee-f2f5-4d2b-adcb-0cdc9e341ad1|")
    End Sub
    Private Sub RtsExitSSOf_WAITING()
        If (Not OperatedStates.Contains("7ce5aa6f-4204-48f0-8306-76a724f45ac9|")) Then OperatedStates += ("7ce5aa6f-4204-48f0-8306-76a724f45ac9|")
    End Sub

    Private Sub RtsExitSSOf_NO_OBSTACLE_IN_CONFLICT_AREA()
        If (Not OperatedStates.Contains("802976b7-fc62-497a-8bd9-0d2363b5df49|")) Then OperatedStates += ("802976b7-fc62-497a-8bd9-0d2363b5df49|")
    End Sub
    Private Sub RtsExitSSOf_OBSTACLE_IN_CONFLICT_AREA()
        If (Not OperatedStates.Contains("5e35d335-680c-410d-a7ec-4d5382de5dd4|")) Then OperatedStates += ("5e35d335-680c-410d-a7ec-4d5382de5dd4|")
    End Sub
    Private Sub RtsExitSSOf_WAITING_1()
        If (Not OperatedStates.Contains("b2ceb386-d400-4a50-93ae-1a2f7a86cb6b|")) Then OperatedStates += ("b2ceb386-d400-4a50-93ae-1a2f7a86cb6b|")
    End Sub

    Private Sub RtsExitSSOf_NO_FAILURE_DETECTED()
        If (Not OperatedStates.Contains("fba6ce5d-0c82-44ea-8a35-0aac10896646|")) Then OperatedStates += ("fba6ce5d-0c82-44ea-8a35-0aac10896646|")
    End Sub
    Private Sub RtsExitSSOf_FAILURE_DETECTED()
        If (Not OperatedStates.Contains("ae094529-37d0-467e-ab7f-01f2c4947262|")) Then OperatedStates += ("ae094529-37d0-467e-ab7f-01f2c4947262|")
    End Sub
    Private Sub RtsExitSSOf_WAITING_2()
        If (Not OperatedStates.Contains("d85d02b5-f7b7-4151-bf30-e55ae84b13a5|")) Then OperatedStates += ("d85d02b5-f7b7-4151-bf30-e55ae84b13a5|")
    End Sub
    Private Sub RtsExitSSOf_MONITORING_PARAMETER_SET_2()
        If (Not OperatedStates.Contains("9c5415ab-5513-4178-8442-4e164a5d8ae0|")) Then OperatedStates += ("9c5415ab-5513-4178-8442-4e164a5d8ae0|")
    End Sub
    Private Sub RtsExitSSOf_MONITORING_PARAMETER_SET_1()
        If (Not OperatedStates.Contains("10226120-02d7-423e-8971-2554b95c461e|")) Then OperatedStates += ("10226120-02d7-423e-8971-2554b95c461e|")
    End Sub


    ''' <summary>
    ''' Records the new time and always reports a TTL of 10000.0, whatever the state. No transitions
    ''' run here.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        ' Duration is assigned from the literal 10000.0. The same value is returned on every call.
        Dim NewTTL As Duration = 10000.0
        CurrentTime = NewCurrentTime
        TTL = NewTTL
    End Sub

    ''' <summary>
    ''' Drives one simulation step. Inside this method CurrentTime means the parameter, not the
    ''' field, and the field is updated through SMStep.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        ' The startup loop runs only on the first step after construction. RtsRunToCompletion is
        ' called without change events, so only default entry can fire.
        If Not SMStarted Then
            Dim RetVal As Boolean = True
            ' The loop runs twice: the first call performs default entry and returns True, and the
            ' second finds nothing and returns False.
            Do While RetVal
                RtsRunToCompletion(RetVal)
            Loop
            SMStarted = True
        End If
        ' Queued messages are dispatched before change events. DispatchOne only records the
        ' sender, so messages do not change state.
        GetQueue().DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        ' Change events run after SMStep, so RtsRunToCompletion sees the inputs as latched at that
        ' moment.
        RunChangeEvents()
    End Sub

    ''' <summary>
    ''' Samples 19 conditions from the input ports, turns rising edges into ChgFlg flags, and runs
    ''' 19 transition passes. It then stores the samples as the new ChgFlgLast values. While
    ''' DecrementInPorts reports True, it replays single edges whose condition reads differently
    ''' with ports masked and unmasked. It ends with all flags False.
    ''' </summary>
    Public Sub RunChangeEvents()
        ' Used only as the RetValue sink for the passes below. Each pass still receives True as
        ' ChangeEventsActive.
        Dim ChangeEventsActive As Boolean = False
        ' Each condition is read once here, and the same value feeds both the flag and, after the
        ' passes, ChgFlgLast.
        Dim EvaluatedTriggerCondition19 As Boolean = (D33in_Monitoring_State.GetLatchedValue() = "Monitoring Parameter Set 2")
        ' For example, if the monitoring input read "Monitoring Parameter Set 1" last step and
        ' reads "Monitoring Parameter Set 2" now, the condition goes False to True and ChgFlg19
        ' becomes True. On the next step it stays True, so the flag is False.
        ChgFlg19 = EvalTrigger(EvaluatedTriggerCondition19, ChgFlgLast19)
        Dim EvaluatedTriggerCondition7 As Boolean = (D30in_LCPF_Protection_State.GetLatchedValue() = "Idle")
        ChgFlg7 = EvalTrigger(EvaluatedTriggerCondition7, ChgFlgLast7)
        Dim EvaluatedTriggerCondition2 As Boolean = (D30in_LCPF_Protection_State.GetLatchedValue() = "Protected")
        ChgFlg2 = EvalTrigger(EvaluatedTriggerCondition2, ChgFlgLast2)
        Dim EvaluatedTriggerCondition11 As Boolean = (Not D31in_Obstacle_Detection_State.GetLatchedValue())
        ChgFlg11 = EvalTrigger(EvaluatedTriggerCondition11, ChgFlgLast11)
        Dim EvaluatedTriggerCondition12 As Boolean = (D31in_Obstacle_Detection_State.GetLatchedValue())
        ChgFlg12 = EvalTrigger(EvaluatedTriggerCondition12, ChgFlgLast12)
        Dim EvaluatedTriggerCondition4 As Boolean = (D30in_LCPF_Protection_State.GetLatchedValue() = "Unprotected")
        ChgFlg4 = EvalTrigger(EvaluatedTriggerCondition4, ChgFlgLast4)
        Dim EvaluatedTriggerCondition5 As Boolean = (D30in_LCPF_Protection_State.GetLatchedValue() = "Protected")
        ChgFlg5 = EvalTrigger(EvaluatedTriggerCondition5, ChgFlgLast5)
        Dim EvaluatedTriggerCondition17 As Boolean = (Not D32in_LCPF_Failure_State.GetLatchedValue())
        ChgFlg17 = EvalTrigger(EvaluatedTriggerCondition17, ChgFlgLast17)
        Dim EvaluatedTriggerCondition16 As Boolean = (D32in_LCPF_Failure_State.GetLatchedValue())
        ChgFlg16 = EvalTrigger(EvaluatedTriggerCondition16, ChgFlgLast16)
        Dim EvaluatedTriggerCondition18 As Boolean = (D33in_Monitoring_State.GetLatchedValue() = "Monitoring Parameter Set 1")
        ChgFlg18 = EvalTrigger(EvaluatedTriggerCondition18, ChgFlgLast18)
        Dim EvaluatedTriggerCondition13 As Boolean = (Not D31in_Obstacle_Detection_State.GetLatchedValue())
        ChgFlg13 = EvalTrigger(EvaluatedTriggerCondition13, ChgFlgLast13)
        Dim EvaluatedTriggerCondition3 As Boolean = (D30in_LCPF_Protection_State.GetLatchedValue() = "Idle")
        ChgFlg3 = EvalTrigger(EvaluatedTriggerCondition3, ChgFlgLast3)
        Dim EvaluatedTriggerCondition1 As Boolean = (D30in_LCPF_Protection_State.GetLatchedValue() = "Idle")
        ChgFlg1 = EvalTrigger(EvaluatedTriggerCondition1, ChgFlgLast1)
        Dim EvaluatedTriggerCondition14 As Boolean = (D32in_LCPF_Failure_State.GetLatchedValue())
        ChgFlg14 = EvalTrigger(EvaluatedTriggerCondition14, ChgFlgLast14)
        Dim EvaluatedTriggerCondition8 As Boolean = (D30in_LCPF_Protection_State.GetLatchedValue() = "Protected")
        ChgFlg8 = EvalTrigger(EvaluatedTriggerCondition8, ChgFlgLast8)
        Dim EvaluatedTriggerCondition10 As Boolean = (D31in_Obstacle_Detection_State.GetLatchedValue())
        ChgFlg10 = EvalTrigger(EvaluatedTriggerCondition10, ChgFlgLast10)
        Dim EvaluatedTriggerCondition9 As Boolean = (D30in_LCPF_Protection_State.GetLatchedValue() = "Unprotected")
        ChgFlg9 = EvalTrigger(EvaluatedTriggerCondition9, ChgFlgLast9)
        Dim EvaluatedTriggerCondition6 As Boolean = (D30in_LCPF_Protection_State.GetLatchedValue() = "Unprotected")
        ChgFlg6 = EvalTrigger(EvaluatedTriggerCondition6, ChgFlgLast6)
        Dim EvaluatedTriggerCondition15 As Boolean = (Not D32in_LCPF_Failure_State.GetLatchedValue())
        ChgFlg15 = EvalTrigger(EvaluatedTriggerCondition15, ChgFlgLast15)
        ' Cleared so that states touched in earlier steps do not block transitions in this pass.
        OperatedStates = ""
        ' Each pass fires at most one transition. Because every entered and exited state is then
        ' blocked by OperatedStates, each region moves at most once, and four regions need at most
        ' four productive passes. Example: in IDLE, the input turns "Idle" to "Protected" and
        ' raises flags 2, 5 and 8. Pass one takes IDLE to PROTECTED via flag 5, and the remaining
        ' passes find PROTECTED blocked and its flags 3 and 4 False.
        RtsRunToCompletion(ChangeEventsActive, True)
        RtsRunToCompletion(ChangeEventsActive, True)
        RtsRunToCompletion(ChangeEventsActive, True)
        RtsRunToCompletion(ChangeEventsActive, True)
        RtsRunToCompletion(ChangeEventsActive, True)
        RtsRunToCompletion(ChangeEventsActive, True)
        RtsRunToCompletion(ChangeEventsActive, True)
        RtsRunToCompletion(ChangeEventsActive, True)
        RtsRunToCompletion(ChangeEventsActive, True)
        RtsRunToCompletion(ChangeEventsActive, True)
        RtsRunToCompletion(ChangeEventsActive, True)
        RtsRunToCompletion(ChangeEventsActive, True)
        RtsRunToCompletion(ChangeEventsActive, True)
        RtsRunToCompletion(ChangeEventsActive, True)
        RtsRunToCompletion(ChangeEventsActive, True)
        RtsRunToCompletion(ChangeEventsActive, True)
        RtsRunToCompletion(ChangeEventsActive, True)
        RtsRunToCompletion(ChangeEventsActive, True)
        RtsRunToCompletion(ChangeEventsActive, True)
        ' The samples are stored whether or not their transitions fired. An edge ignored because
        ' of the source state or the obstacle gate is therefore not retried on later steps.
        ChgFlgLast19 = EvaluatedTriggerCondition19
        ChgFlgLast7 = EvaluatedTriggerCondition7
        ChgFlgLast2 = EvaluatedTriggerCondition2
        ChgFlgLast11 = EvaluatedTriggerCondition11
        ChgFlgLast12 = EvaluatedTriggerCondition12
        ChgFlgLast4 = EvaluatedTriggerCondition4
        ChgFlgLast5 = EvaluatedTriggerCondition5
        ChgFlgLast17 = EvaluatedTriggerCondition17
        ChgFlgLast16 = EvaluatedTriggerCondition16
        ChgFlgLast18 = EvaluatedTriggerCondition18
        ChgFlgLast13 = EvaluatedTriggerCondition13
        ChgFlgLast3 = EvaluatedTriggerCondition3
        ChgFlgLast1 = EvaluatedTriggerCondition1
        ChgFlgLast14 = EvaluatedTriggerCondition14
        ChgFlgLast8 = EvaluatedTriggerCondition8
        ChgFlgLast10 = EvaluatedTriggerCondition10
        ChgFlgLast9 = EvaluatedTriggerCondition9
        ChgFlgLast6 = EvaluatedTriggerCondition6
        ChgFlgLast15 = EvaluatedTriggerCondition15
        ' Repeats while at least one input port's Decrement reports True. Each iteration may
        ' replay several single-edge transitions, one RtsRunToCompletion each.
        While DecrementInPorts()
            Dim Temp19 As Boolean
            Dim Temp2 As Boolean
            Dim Temp1 As Boolean
            Dim Temp3 As Boolean
            Dim Temp5 As Boolean
            Dim Temp6 As Boolean
            Dim Temp4 As Boolean
            Dim Temp8 As Boolean
            Dim Temp7 As Boolean
            Dim Temp10 As Boolean
            Dim Temp9 As Boolean
            Dim Temp11 As Boolean
            Dim Temp12 As Boolean
            Dim Temp13 As Boolean
            Dim Temp16 As Boolean
            Dim Temp17 As Boolean
            Dim Temp18 As Boolean
            Dim Temp20 As Boolean
            Dim Temp21 As Boolean
            Dim Temp22 As Boolean
            Dim Temp14 As Boolean
            Dim Temp15 As Boolean
            Dim Temp23 As Boolean
            Dim Temp24 As Boolean
            Dim Temp25 As Boolean
            Dim Temp26 As Boolean
            Dim Temp27 As Boolean
            Dim Temp28 As Boolean
            Dim Temp29 As Boolean
            Dim Temp30 As Boolean
            Dim Temp31 As Boolean
            Dim Temp32 As Boolean
            Dim Temp33 As Boolean
            Dim Temp34 As Boolean
            Dim Temp35 As Boolean
            Dim Temp36 As Boolean
            Dim Temp37 As Boolean
            Dim Temp38 As Boolean
            ' This first read of all conditions is taken with the ports masked. Temp1 to Temp21
            ' hold these values, and their numbering differs from the ChgFlg numbers.
            MaskInPorts(True)
            Temp19 = (D33in_Monitoring_State.GetLatchedValue() = "Monitoring Parameter Set 2")
            Temp2 = (D30in_LCPF_Protection_State.GetLatchedValue() = "Idle")
            Temp1 = (D30in_LCPF_Protection_State.GetLatchedValue() = "Protected")
            Temp3 = (Not D31in_Obstacle_Detection_State.GetLatchedValue())
            Temp5 = (D31in_Obstacle_Detection_State.GetLatchedValue())
            Temp6 = (D30in_LCPF_Protection_State.GetLatchedValue() = "Unprotected")
            Temp4 = (D30in_LCPF_Protection_State.GetLatchedValue() = "Protected")
            Temp8 = (Not D32in_LCPF_Failure_State.GetLatchedValue())
            Temp7 = (D32in_LCPF_Failure_State.GetLatchedValue())
            Temp10 = (D33in_Monitoring_State.GetLatchedValue() = "Monitoring Parameter Set 1")
            Temp9 = (Not D31in_Obstacle_Detection_State.GetLatchedValue())
            Temp11 = (D30in_LCPF_Protection_State.GetLatchedValue() = "Idle")
            Temp12 = (D30in_LCPF_Protection_State.GetLatchedValue() = "Idle")
            Temp13 = (D32in_LCPF_Failure_State.GetLatchedValue())
            Temp16 = (D30in_LCPF_Protection_State.GetLatchedValue() = "Protected")
            Temp17 = (D31in_Obstacle_Detection_State.GetLatchedValue())
            Temp18 = (D30in_LCPF_Protection_State.GetLatchedValue() = "Unprotected")
            Temp20 = (D30in_LCPF_Protection_State.GetLatchedValue() = "Unprotected")
            Temp21 = (Not D32in_LCPF_Failure_State.GetLatchedValue())
            ' This second read is taken with the ports unmasked. Temp14, Temp15 and Temp22 to
            ' Temp38 hold these values, each matching one masked read above.
            MaskInPorts(False)
            Temp22 = (D33in_Monitoring_State.GetLatchedValue() = "Monitoring Parameter Set 2")
            Temp14 = (D30in_LCPF_Protection_State.GetLatchedValue() = "Idle")
            Temp15 = (D30in_LCPF_Protection_State.GetLatchedValue() = "Protected")
            Temp23 = ( Not D31in_Obstacle_Detection_State.GetLatchedValue())
            Temp24 = (D31in_Obstacle_Detection_State.GetLatchedValue())
            Temp25 = (D30in_LCPF_Protection_State.GetLatchedValue() = "Unprotected")
            Temp26 = (D30in_LCPF_Protection_State.GetLatchedValue() = "Protected")
            Temp27 = (Not D32in_LCPF_Failure_State.GetLatchedValue())
            Temp28 = (D32in_LCPF_Failure_State.GetLatchedValue())
            Temp29 = (D33in_Monitoring_State.GetLatchedValue() = "Monitoring Parameter Set 1")
            Temp30 = (Not D31in_Obstacle_Detection_State.GetLatchedValue())
            Temp31 = (D30in_LCPF_Protection_State.GetLatchedValue() = "Idle")
            Temp32 = (D30in_LCPF_Protection_State.GetLatchedValue() = "Idle")
            Temp33 = (D32in_LCPF_Failure_State.GetLatchedValue())
            Temp34 = (D30in_LCPF_Protection_State.GetLatchedValue() = "Protected")
            Temp35 = (D31in_Obstacle_Detection_State.GetLatchedValue())
            Temp36 = (D30in_LCPF_Protection_State.GetLatchedValue() = "Unprotected")
            Temp37 = (D30in_LCPF_Protection_State.GetLatchedValue() = "Unprotected")
            Temp38 = (Not D32in_LCPF_Failure_State.GetLatchedValue())
            Dim Temp172 As Boolean
            Dim Temp171 As Boolean
            Dim Temp170 As Boolean
            Dim Temp169 As Boolean
            Dim Temp168 As Boolean
            Dim Temp167 As Boolean
            Dim Temp166 As Boolean
            Dim Temp165 As Boolean
            Dim Temp164 As Boolean
            Dim Temp163 As Boolean
            Dim Temp162 As Boolean
            Dim Temp161 As Boolean
            Dim Temp160 As Boolean
            Dim Temp159 As Boolean
            Dim Temp157 As Boolean
            Dim Temp158 As Boolean
            Dim Temp156 As Boolean
            Dim Temp155 As Boolean
            Dim Temp154 As Boolean
            ' The flags are copied before any replay in this iteration. Each If below decides on
            ' the flags as they stood when the iteration began, even though earlier Ifs rewrite
            ' them.
            Temp172 = ChgFlg19
            Temp171 = ChgFlg7
            Temp170 = ChgFlg2
            Temp169 = ChgFlg11
            Temp168 = ChgFlg12
            Temp167 = ChgFlg4
            Temp166 = ChgFlg5
            Temp165 = ChgFlg17
            Temp164 = ChgFlg16
            Temp163 = ChgFlg18
            Temp162 = ChgFlg13
            Temp161 = ChgFlg3
            Temp160 = ChgFlg1
            Temp159 = ChgFlg14
            Temp157 = ChgFlg8
            Temp158 = ChgFlg10
            Temp156 = ChgFlg9
            Temp155 = ChgFlg6
            Temp154 = ChgFlg15
            ' A replay needs three things: the flag was set at the iteration's start, its
            ' condition is True unmasked (Temp22), and it is False masked (Temp19). Here that
            ' means the monitoring input names set 2 only when unmasked.
            If (Temp172 And Temp22 And Not Temp19) Then
                ' Exactly one flag is left True, so in the following pass only this flag's
                ' transition can fire.
                ChgFlg19 = True
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg11 = False
                ChgFlg12 = False
                ChgFlg4 = False
                ChgFlg5 = False
                ChgFlg17 = False
                ChgFlg16 = False
                ChgFlg18 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg14 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg6 = False
                ChgFlg15 = False
                ' OperatedStates is emptied so a region that already moved in the main passes may
                ' move again in this replay.
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            ' Replays the "Idle" edge that takes WAITING to IDLE, if the masked and unmasked reads
            ' of the protection input differ as required.
            If (Temp171 And Temp14 And Not Temp2) Then
                ChgFlg19 = False
                ChgFlg7 = True
                ChgFlg2 = False
                ChgFlg11 = False
                ChgFlg12 = False
                ChgFlg4 = False
                ChgFlg5 = False
                ChgFlg17 = False
                ChgFlg16 = False
                ChgFlg18 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg14 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg6 = False
                ChgFlg15 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            ' Replays the "Protected" edge that takes UNPROTECTED to PROTECTED.
            If (Temp170 And Temp15 And Not Temp1) Then
                ChgFlg19 = False
                ChgFlg7 = False
                ChgFlg2 = True
                ChgFlg11 = False
                ChgFlg12 = False
                ChgFlg4 = False
                ChgFlg5 = False
                ChgFlg17 = False
                ChgFlg16 = False
                ChgFlg18 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg14 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg6 = False
                ChgFlg15 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            ' Replays the obstacle-cleared edge out of OBSTACLE_IN_CONFLICT_AREA. The gate input
            ' is checked again inside RtsRunToCompletion.
            If (Temp169 And Temp23 And Not Temp3) Then
                ChgFlg19 = False
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg11 = True
                ChgFlg12 = False
                ChgFlg4 = False
                ChgFlg5 = False
                ChgFlg17 = False
                ChgFlg16 = False
                ChgFlg18 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg14 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg6 = False
                ChgFlg15 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            ' Replays the obstacle edge out of WAITING_1, again subject to the gate.
            If (Temp168 And Temp24 And Not Temp5) Then
                ChgFlg19 = False
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg11 = False
                ChgFlg12 = True
                ChgFlg4 = False
                ChgFlg5 = False
                ChgFlg17 = False
                ChgFlg16 = False
                ChgFlg18 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg14 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg6 = False
                ChgFlg15 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            ' Replays PROTECTED to UNPROTECTED.
            If (Temp167 And Temp25 And Not Temp6) Then
                ChgFlg19 = False
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg11 = False
                ChgFlg12 = False
                ChgFlg4 = True
                ChgFlg5 = False
                ChgFlg17 = False
                ChgFlg16 = False
                ChgFlg18 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg14 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg6 = False
                ChgFlg15 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            ' Replays IDLE to PROTECTED.
            If (Temp166 And Temp26 And Not Temp4) Then
                ChgFlg19 = False
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg11 = False
                ChgFlg12 = False
                ChgFlg4 = False
                ChgFlg5 = True
                ChgFlg17 = False
                ChgFlg16 = False
                ChgFlg18 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg14 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg6 = False
                ChgFlg15 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            ' Replays WAITING_2 to NO_FAILURE_DETECTED.
            If (Temp165 And Temp27 And Not Temp8) Then
                ChgFlg19 = False
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg11 = False
                ChgFlg12 = False
                ChgFlg4 = False
                ChgFlg5 = False
                ChgFlg17 = True
                ChgFlg16 = False
                ChgFlg18 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg14 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg6 = False
                ChgFlg15 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            ' Replays WAITING_2 to FAILURE_DETECTED.
            If (Temp164 And Temp28 And Not Temp7) Then
                ChgFlg19 = False
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg11 = False
                ChgFlg12 = False
                ChgFlg4 = False
                ChgFlg5 = False
                ChgFlg17 = False
                ChgFlg16 = True
                ChgFlg18 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg14 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg6 = False
                ChgFlg15 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            ' Replays SET_2 to SET_1 when the monitoring input names set 1 unmasked but not
            ' masked.
            If (Temp163 And Temp29 And Not Temp10) Then
                ChgFlg19 = False
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg11 = False
                ChgFlg12 = False
                ChgFlg4 = False
                ChgFlg5 = False
                ChgFlg17 = False
                ChgFlg16 = False
                ChgFlg18 = True
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg14 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg6 = False
                ChgFlg15 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            ' Replays WAITING_1 to NO_OBSTACLE_IN_CONFLICT_AREA.
            If (Temp162 And Temp30 And Not Temp9) Then
                ChgFlg19 = False
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg11 = False
                ChgFlg12 = False
                ChgFlg4 = False
                ChgFlg5 = False
                ChgFlg17 = False
                ChgFlg16 = False
                ChgFlg18 = False
                ChgFlg13 = True
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg14 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg6 = False
                ChgFlg15 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            ' Replays PROTECTED to IDLE.
            If (Temp161 And Temp31 And Not Temp11) Then
                ChgFlg19 = False
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg11 = False
                ChgFlg12 = False
                ChgFlg4 = False
                ChgFlg5 = False
                ChgFlg17 = False
                ChgFlg16 = False
                ChgFlg18 = False
                ChgFlg13 = False
                ChgFlg3 = True
                ChgFlg1 = False
                ChgFlg14 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg6 = False
                ChgFlg15 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            ' Replays UNPROTECTED to IDLE.
            If (Temp160 And Temp32 And Not Temp12) Then
                ChgFlg19 = False
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg11 = False
                ChgFlg12 = False
                ChgFlg4 = False
                ChgFlg5 = False
                ChgFlg17 = False
                ChgFlg16 = False
                ChgFlg18 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg1 = True
                ChgFlg14 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg6 = False
                ChgFlg15 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            ' Replays NO_FAILURE_DETECTED to FAILURE_DETECTED.
            If (Temp159 And Temp33 And Not Temp13) Then
                ChgFlg19 = False
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg11 = False
                ChgFlg12 = False
                ChgFlg4 = False
                ChgFlg5 = False
                ChgFlg17 = False
                ChgFlg16 = False
                ChgFlg18 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg14 = True
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg6 = False
                ChgFlg15 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            ' Replays WAITING to PROTECTED.
            If (Temp157 And Temp34 And Not Temp16) Then
                ChgFlg19 = False
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg11 = False
                ChgFlg12 = False
                ChgFlg4 = False
                ChgFlg5 = False
                ChgFlg17 = False
                ChgFlg16 = False
                ChgFlg18 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg14 = False
                ChgFlg8 = True
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg6 = False
                ChgFlg15 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            ' Replays NO_OBSTACLE_IN_CONFLICT_AREA to OBSTACLE_IN_CONFLICT_AREA.
            If (Temp158 And Temp35 And Not Temp17) Then
                ChgFlg19 = False
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg11 = False
                ChgFlg12 = False
                ChgFlg4 = False
                ChgFlg5 = False
                ChgFlg17 = False
                ChgFlg16 = False
                ChgFlg18 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg14 = False
                ChgFlg8 = False
                ChgFlg10 = True
                ChgFlg9 = False
                ChgFlg6 = False
                ChgFlg15 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            ' Replays WAITING to UNPROTECTED.
            If (Temp156 And Temp36 And Not Temp18) Then
                ChgFlg19 = False
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg11 = False
                ChgFlg12 = False
                ChgFlg4 = False
                ChgFlg5 = False
                ChgFlg17 = False
                ChgFlg16 = False
                ChgFlg18 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg14 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg9 = True
                ChgFlg6 = False
                ChgFlg15 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            ' Replays IDLE to UNPROTECTED.
            If (Temp155 And Temp37 And Not Temp20) Then
                ChgFlg19 = False
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg11 = False
                ChgFlg12 = False
                ChgFlg4 = False
                ChgFlg5 = False
                ChgFlg17 = False
                ChgFlg16 = False
                ChgFlg18 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg14 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg6 = True
                ChgFlg15 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
            ' Replays FAILURE_DETECTED to NO_FAILURE_DETECTED. This is the last check in the
            ' iteration.
            If (Temp154 And Temp38 And Not Temp21) Then
                ChgFlg19 = False
                ChgFlg7 = False
                ChgFlg2 = False
                ChgFlg11 = False
                ChgFlg12 = False
                ChgFlg4 = False
                ChgFlg5 = False
                ChgFlg17 = False
                ChgFlg16 = False
                ChgFlg18 = False
                ChgFlg13 = False
                ChgFlg3 = False
                ChgFlg1 = False
                ChgFlg14 = False
                ChgFlg8 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg6 = False
                ChgFlg15 = True
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
        End While
        ' All flags are False between calls. The next RunChangeEvents recomputes them from fresh
        ' samples before any pass.
        ChgFlg19 = False
        ChgFlg7 = False
        ChgFlg2 = False
        ChgFlg11 = False
        ChgFlg12 = False
        ChgFlg4 = False
        ChgFlg5 = False
        ChgFlg17 = False
        ChgFlg16 = False
        ChgFlg18 = False
        ChgFlg13 = False
        ChgFlg3 = False
        ChgFlg1 = False
        ChgFlg14 = False
        ChgFlg8 = False
        ChgFlg10 = False
        ChgFlg9 = False
        ChgFlg6 = False
        ChgFlg15 = False
    End Sub

    ''' <summary>
    ''' Accepts a transition only during change-event passes, only if its source state is not yet in
    ''' OperatedStates, and only if its flag is True. All three must hold. The trailing "|" keeps
    ''' the lookup to whole entries.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        SenseTrigger = False
        If (ChangeEventActive) Then
            If (Not OperatedStates.Contains(ThisState + "|")) Then
                If (ExprValue) Then SenseTrigger = True
            End If
        End If
    End Function
    ''' <summary>
    ''' Rising-edge detector: True only for a False-to-True change. For example, (True, False) gives
    ''' True, while (True, True), (False, True) and (False, False) give False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, LastExprValue As Boolean) As Boolean
        EvalTrigger = False
        If (ExprValue) Then
            If (Not LastExprValue) Then EvalTrigger = True
        End If
    End Function

    ''' <summary>
    ''' VB Or evaluates both sides, so every port's Decrement is called on each check even after one
    ''' has returned True.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        DecrementInPorts = False
        DecrementInPorts = DecrementInPorts Or D109in_Con_Use_Obstacle_Detection.Decrement()
        DecrementInPorts = DecrementInPorts Or D30in_LCPF_Protection_State.Decrement()
        DecrementInPorts = DecrementInPorts Or D31in_Obstacle_Detection_State.Decrement()
        DecrementInPorts = DecrementInPorts Or D32in_LCPF_Failure_State.Decrement()
        DecrementInPorts = DecrementInPorts Or D33in_Monitoring_State.Decrement()
    End Function

    ''' <summary>
    ''' Applies the same mask setting to all five input ports. RunChangeEvents reads once with True
    ''' and once with False.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)
        D109in_Con_Use_Obstacle_Detection.Mask(What)
        D30in_LCPF_Protection_State.Mask(What)
        D31in_Obstacle_Detection_State.Mask(What)
        D32in_LCPF_Failure_State.Mask(What)
        D33in_Monitoring_State.Mask(What)
    End Sub


    ''' <summary>
    ''' Overridable, so a subclass can supply another queue. By default it returns the instance
    ''' created with the field.
    ''' </summary>
    Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
        GetQueue = TheQueue
    End Function
    ''' <summary>
    ''' Queue type whose dispatch only records the sender, because the class handles no message ids.
    ''' </summary>
    Protected Class F_Observe_LCPFSMQueue
        Inherits SMQueue
        ''' <summary>
        ''' Casts the target to this class. Any other SMQueued target would fail the CType.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim CastTarget As F_Observe_LCPF = CType(Target, F_Observe_LCPF)
            ' The sender of the latest dispatched message is stored in the protected Sender field.
            CastTarget.Sender = Msg.GetSender()
            ' There are no Case branches, so every message id is ignored after the sender is
            ' recorded.
            Select Case Msg.GetId()
            End Select
        End Sub
    End Class
#End Region
#Region "State declarations"

#End Region
#Region "Interface Item declarations"
#Region ""
#Region "Input Declarations"
    ''' <summary>
    ''' Last message sender, written by DispatchOne and not read elsewhere in this class.
    ''' </summary>
    Protected Sender As Object
    ''' <summary>
    ''' Created with the instance, so GetQueue never returns Nothing unless overridden.
    ''' </summary>
    Private TheQueue As F_Observe_LCPFSMQueue = New F_Observe_LCPFSMQueue
    ''' <summary>
    ''' Receives EnterState calls from every RtsEnter_ method. WithEvents lets the class handle its
    ''' events.
    ''' </summary>
    Private WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' String input compared against "Idle", "Protected" and "Unprotected" to raise flags 1 to 9.
    ''' </summary>
    Protected D30in_LCPF_Protection_State As OInputPort(Of System.String)
    ''' <summary>
    ''' Boolean gate checked together with every obstacle transition in RtsRunToCompletion. It
    ''' raises no flag of its own.
    ''' </summary>
    Protected D109in_Con_Use_Obstacle_Detection As OInputPort(Of System.Boolean)
    ''' <summary>
    ''' Boolean obstacle input. Its True edge raises flags 10 and 12, and its False edge raises
    ''' flags 11 and 13.
    ''' </summary>
    Protected D31in_Obstacle_Detection_State As OInputPort(Of System.Boolean)
    ''' <summary>
    ''' Boolean failure input. Its True edge raises flags 14 and 16, and its False edge raises flags
    ''' 15 and 17.
    ''' </summary>
    Protected D32in_LCPF_Failure_State As OInputPort(Of System.Boolean)
    ''' <summary>
    ''' String input compared against the two parameter-set names to raise flags 18 and 19.
    ''' </summary>
    Protected D33in_Monitoring_State As OInputPort(Of System.String)
#End Region

#Region "Output Declarations"
    ''' <summary>
    ''' Written on entry to the two obstacle states, not on entry to WAITING_1.
    ''' </summary>
    Protected d4out_Obstacle_Detection_Status As OOutputPort(Of System.String)
    ''' <summary>
    ''' Written on entry to the two failure states, not on entry to WAITING_2.
    ''' </summary>
    Protected d74out_LCPF_Failure_State As OOutputPort(Of System.String)
    ''' <summary>
    ''' Written on entry to UNPROTECTED, PROTECTED and IDLE with the same strings the protection
    ''' input uses.
    ''' </summary>
    Protected d3out_LCPF_Protection_State As OOutputPort(Of System.String)
    ''' <summary>
    ''' Written on entry to either monitoring set, including default entry into set 1.
    ''' </summary>
    Protected d9out_Changed_Monitoring_State As OOutputPort(Of System.String)
#End Region
#End Region
#End Region

#Region "Class Variables"
    ''' <summary>
    ''' Adds nothing to TypeConverterBase. It gives the class its own nested converter type by name.
    ''' </summary>
    Public Class TypeConverter
        Inherits SMSupport.TypeConverterBase
    End Class
#End Region
#Region "SubS Instances"

#End Region

#Region "Cancellation References"

#End Region
End Class
End Namespace
