' Simulates a hierarchical state machine that drives the Boolean output port
' d13out_Able_To_Be_Forced_To_Clear from latched Boolean and string input ports. An outer state
' moves between booting, fallback, technical disturbance and an observing state. While observing,
' an inner state switches between able and not able. Each SMQueueStep runs the default entry once
' on its first call, then dispatches queued messages, advances time and calls RunChangeEvents,
' which turns False-to-True edges of input expressions into ChgFlg flags and feeds them through
' repeated RtsRunToCompletion passes. OperatedStates, cleared before each group of passes, records
' the state keys entered or exited, so SenseTrigger blocks a second transition out of any state
' already touched.
Imports SySimFWK
Imports SMSupport
Imports SimSupport
Namespace Simulation_Package
''' <summary>
''' ToolboxItem(False) keeps the class out of the designer toolbox.
''' </summary>
<System.ComponentModel.ToolboxItem(False)>
Public Class F_Observe_Ability_to_be_Forced_to_clear
    Implements SMQueued
    ''' <summary>
    ''' Outer state values. SMGInitialize sets NotIn_F_Observe_Ability_to_be_Forced_to_clear so the
    ''' default entry fires on the first step. FALLBACK_MODE is the first member and so has value 0,
    ''' which is what the field holds before SMGInitialize runs.
    ''' </summary>
    Public Enum RtsF_Observe_Ability_to_be_Forced_to_clear_States
        RtsF_Observe_Ability_to_be_Forced_to_clear_States_FALLBACK_MODE
        RtsF_Observe_Ability_to_be_Forced_to_clear_States_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR
        RtsF_Observe_Ability_to_be_Forced_to_clear_States_TECHNICAL_DISTURBANCE
        RtsF_Observe_Ability_to_be_Forced_to_clear_States_WAITING_FOR_FINISH_BOOTING
        RtsF_Observe_Ability_to_be_Forced_to_clear_States_NotIn_F_Observe_Ability_to_be_Forced_to_clear
    End Enum
    ''' <summary>
    ''' Current outer state. Every outer transition in RtsRunToCompletion first tests it, and each
    ''' RtsEnter_ routine for an outer state writes it last, after its notifications.
    ''' </summary>
    Private RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear As RtsF_Observe_Ability_to_be_Forced_to_clear_States

    ''' <summary>
    ''' Inner states of the observing state. The NotIn value is restored each time the outer OBSERVE
    ''' state is exited through RtsExitSSOf_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR.
    ''' </summary>
    Public Enum RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States
        RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_ABLE_TO_BE_FORCED_TO_CLEAR
        RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR
        RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NotIn_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR
    End Enum
    ''' <summary>
    ''' Current inner state. The transitions shown set it to ABLE or NOT_ABLE only after the outer
    ''' field has been set to OBSERVE, so the inner blocks in RtsRunToCompletion match only while
    ''' observing.
    ''' </summary>
    Private RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR As RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States


    ''' <summary>
    ''' Semaphore created in SMGInitialize and held around the reset of both state fields there. The
    ''' attribute callbacks also read and write it by the name "RtsBusy".
    ''' </summary>
    Private RtsBusy As RtsSemaphore


    ''' <summary>
    ''' Each number N pairs ChgFlgN, the edge flag that one or more transitions pass to
    ''' SenseTrigger, with ChgFlgLastN, the expression value stored at the previous RunChangeEvents.
    ''' For example, if d14n_Monitoring_Time was False last call and is True now, testExpr5 goes
    ''' False to True and ChgFlg5 becomes True. On the next call, with the input still True, ChgFlg5
    ''' is False again.
    ''' </summary>
    Private ChgFlgLast12 As Boolean
    Private ChgFlg12 As Boolean
    Private ChgFlgLast13 As Boolean
    Private ChgFlg13 As Boolean
    Private ChgFlgLast9 As Boolean
    Private ChgFlg9 As Boolean
    Private ChgFlgLast7 As Boolean
    Private ChgFlg7 As Boolean
    Private ChgFlgLast10 As Boolean
    Private ChgFlg10 As Boolean
    Private ChgFlgLast8 As Boolean
    Private ChgFlg8 As Boolean
    Private ChgFlgLast18 As Boolean
    Private ChgFlg18 As Boolean
    Private ChgFlgLast15 As Boolean
    Private ChgFlg15 As Boolean
    Private ChgFlgLast4 As Boolean
    Private ChgFlg4 As Boolean
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private ChgFlgLast6 As Boolean
    Private ChgFlg6 As Boolean
    Private ChgFlgLast2 As Boolean
    Private ChgFlg2 As Boolean
    Private ChgFlgLast17 As Boolean
    Private ChgFlg17 As Boolean
    Private ChgFlgLast3 As Boolean
    Private ChgFlg3 As Boolean
    Private ChgFlgLast14 As Boolean
    Private ChgFlg14 As Boolean
    Private ChgFlgLast5 As Boolean
    Private ChgFlg5 As Boolean
    Private ChgFlgLast11 As Boolean
    Private ChgFlg11 As Boolean
    Private ChgFlgLast16 As Boolean
    Private ChgFlg16 As Boolean


    Const TickDivider As Single = 0.05
    ''' <summary>
    ''' Given a fresh Time by SMGInitialize and overwritten with the step time by SMStep.
    ''' </summary>
    Private CurrentTime As Time
    ''' <summary>
    ''' Keys of the states touched in the current pass group, each followed by '|'. For example,
    ''' after ABLE is left for NOT_ABLE, it holds ABLE's key, '|', NOT_ABLE's key, '|'. The '|' is
    ''' appended and searched together with each key.
    ''' </summary>
    Private OperatedStates As String = ""
    ''' <summary>
    ''' False until SMQueueStep has run its startup completion loop, so that loop runs on the first
    ''' step only.
    ''' </summary>
    Private SMStarted As Boolean
    ''' <summary>
    ''' Written by the queue's DispatchOne with the sender of the message being dispatched.
    ''' </summary>
    Protected Sender As Object
    ''' <summary>
    ''' Queue owned by this instance and returned by GetQueue; SMQueueStep drains it with
    ''' DispatchAllExisting each step.
    ''' </summary>
    Private TheQueue As New F_Observe_Ability_to_be_Forced_to_clearSMQueue
    ''' <summary>
    ''' The only output port. Entering ABLE_TO_BE_FORCED_TO_CLEAR sets it True. Entering
    ''' NOT_ABLE_TO_BE_FORCED_TO_CLEAR or TECHNICAL_DISTURBANCE sets it False. Entering
    ''' FALLBACK_MODE or WAITING_FOR_FINISH_BOOTING leaves its last value in place.
    ''' </summary>
    Protected d13out_Able_To_Be_Forced_To_Clear As OOutputPort(Of Boolean)
    ''' <summary>
    ''' d14n_Monitoring_Time, d18in_Perform_FC_P_Or_FC_P_A and D32in_Critical_Failure_TVPS serve
    ''' both as edge sources and as level guards. D26in_Con_Variant_A_is_used is read only as a
    ''' guard and in the default inner-state choice, so a change to it alone never fires a
    ''' transition.
    ''' </summary>
    Protected d14n_Monitoring_Time As OInputPort(Of Boolean)
    Protected D26in_Con_Variant_A_is_used As OInputPort(Of Boolean)
    ''' <summary>
    ''' Compared only against the exact strings "occupied out", "unreliable in", "unreliable out"
    ''' and "vacant". Any other value satisfies none of the guards or edge expressions.
    ''' </summary>
    Protected d9in_Occupancy_Status As OInputPort(Of String)
    Protected D32in_Critical_Failure_TVPS As OInputPort(Of Boolean)
    ''' <summary>
    ''' An OInputPort read like the others. Its values "BOOTING", "NO_OPERATING_VOLTAGE",
    ''' "INITIALISING" and "FALLBACK_MODE" drive every outer transition except the two keyed on
    ''' edges of D32in_Critical_Failure_TVPS.
    ''' </summary>
    Protected d51out_EST_EfeS_State As OInputPort(Of String)
    Protected d18in_Perform_FC_P_Or_FC_P_A As OInputPort(Of Boolean)
    ''' <summary>
    ''' Receives EnterState with the state key and a display name on every state entry. Inner states
    ''' pass names prefixed with "OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR::".
    ''' </summary>
    Private WithEvents SimCore As OSimDeviceCore

    ''' <summary>
    ''' Performs at most one transition per call. It tests the candidates in a fixed order, inner
    ''' ABLE/NOT_ABLE transitions first and then outer ones. On the first candidate whose guard
    ''' holds, it exits, sends the action notification, enters the target, sets RetValue True and
    ''' returns. With ChangeEventsActive False every SenseTrigger returns False, so only the NotIn
    ''' default entry can fire; the startup loop in SMQueueStep relies on this.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        Dim NextEvent As String

        ' ABLE goes to NOT_ABLE when d14n_Monitoring_Time rises (flag 5), when
        ' d18in_Perform_FC_P_Or_FC_P_A rises (flag 6) or when occupancy becomes "vacant" (flag 7).
        ' NextEvent is the key that RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR records, so once ABLE has
        ' been entered or left in this pass group these blocks cannot fire.
        If (RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_ABLE_TO_BE_FORCED_TO_CLEAR) Then
            NextEvent = "36deab2a-005f-4bc8-811a-d2061c81d282" '1
            ' SenseTrigger receives the flag by value, so firing does not consume it; only the
            ' keys recorded in OperatedStates keep this block from firing again in later passes.
            If SenseTrigger(ChgFlg5, ChangeEventsActive, NextEvent) Then
                RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR()
                RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "f4a8f0a7-bcc8-4ec1-9882-0d0c4d7d287d", 0, SimSupport.SimPrimitives.NullString)
                RtsEnter_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
                RetValue = True

                Return
            End If
        End If

        ' Same source and target as the block above, keyed on flag 6. Each block returns when it
        ' fires, so if several match, only the first fires and only its action notification is
        ' sent.
        If (RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_ABLE_TO_BE_FORCED_TO_CLEAR) Then
            NextEvent = "36deab2a-005f-4bc8-811a-d2061c81d282" '2
            If SenseTrigger(ChgFlg6, ChangeEventsActive, NextEvent) Then
                RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR()
                RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "becdd275-019f-43cb-886b-5502aabf8418", 0, SimSupport.SimPrimitives.NullString)
                RtsEnter_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
                RetValue = True

                Return
            End If
        End If

        ' Flag 7 marks occupancy becoming "vacant", not its staying there, so a "vacant" value
        ' held across steps does not fire this block again.
        If (RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_ABLE_TO_BE_FORCED_TO_CLEAR) Then
            NextEvent = "36deab2a-005f-4bc8-811a-d2061c81d282" '3
            If SenseTrigger(ChgFlg7, ChangeEventsActive, NextEvent) Then
                RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR()
                RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "0348da10-f6a9-4455-8f73-85da0d372d0a", 0, SimSupport.SimPrimitives.NullString)
                RtsEnter_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
                RetValue = True

                Return
            End If
        End If

        ' NOT_ABLE returns to ABLE through eight blocks. Each pairs one edge flag with level
        ' guards on the other inputs, so the transition fires on whichever condition becomes true
        ' last. Here the edge is occupancy becoming "occupied out" (flag 8), while
        ' d14n_Monitoring_Time and d18in_Perform_FC_P_Or_FC_P_A are both False.
        If (RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR) Then
            NextEvent = "501cad7f-9609-48f2-b549-85a0bb83fbaa"
            If Not d14n_Monitoring_Time.GetLatchedValue() And Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue() And SenseTrigger(ChgFlg8, ChangeEventsActive, NextEvent) Then
                RtsExit_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
                RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "244431c0-dd3e-4612-8cbf-63f51f6422ff", 0, SimSupport.SimPrimitives.NullString)
                RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()
                RetValue = True

                Return
            End If
        End If

        ' Flag 9 is occupancy becoming "unreliable out", guarded by both Boolean inputs being
        ' False.
        If (RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR) Then
            NextEvent = "501cad7f-9609-48f2-b549-85a0bb83fbaa"
            If Not d14n_Monitoring_Time.GetLatchedValue() And Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue() And SenseTrigger(ChgFlg9, ChangeEventsActive, NextEvent) Then
                RtsExit_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
                RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "d9a2294b-2acc-4624-b9c7-316dddf2e4c6", 0, SimSupport.SimPrimitives.NullString)
                RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()
                RetValue = True

                Return
            End If
        End If

        ' Flag 10 is d14n_Monitoring_Time falling. This covers the case where the monitoring input
        ' changes after occupancy. Example: occupancy is already "occupied out" and d18in is
        ' False; d14n goes True to False, so testExpr10 goes False to True, ChgFlg10 is set and
        ' this block fires.
        If (RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR) Then
            NextEvent = "501cad7f-9609-48f2-b549-85a0bb83fbaa"
            If d9in_Occupancy_Status.GetLatchedValue() = "occupied out" And Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue() And SenseTrigger(ChgFlg10, ChangeEventsActive, NextEvent) Then
                RtsExit_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
                RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "5e72e6ec-60d0-4fab-93c4-f071e2e6ebd9", 0, SimSupport.SimPrimitives.NullString)
                RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()
                RetValue = True

                Return
            End If
        End If

        ' Flag 11, also d14n_Monitoring_Time falling, needs "unreliable in" and
        ' D26in_Con_Variant_A_is_used True. Every block that accepts "unreliable in" needs D26in
        ' True, so with D26in False that occupancy value never leads back to ABLE.
        If (RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR) Then
            NextEvent = "501cad7f-9609-48f2-b549-85a0bb83fbaa"
            If d9in_Occupancy_Status.GetLatchedValue() = "unreliable in" And D26in_Con_Variant_A_is_used.GetLatchedValue() And Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue() And SenseTrigger(ChgFlg11, ChangeEventsActive, NextEvent) Then
                RtsExit_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
                RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "b5ec8aab-f379-41a5-93d1-c0b97dddcce3", 0, SimSupport.SimPrimitives.NullString)
                RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()
                RetValue = True

                Return
            End If
        End If

        ' Flag 12, d14n_Monitoring_Time falling, with occupancy "unreliable out" and d18in False.
        ' Flags 10, 11 and 12 compute the same expression separately, so each of these blocks sees
        ' its own copy of the same edge.
        If (RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR) Then
            NextEvent = "501cad7f-9609-48f2-b549-85a0bb83fbaa"
            If d9in_Occupancy_Status.GetLatchedValue() = "unreliable out" And Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue() And SenseTrigger(ChgFlg12, ChangeEventsActive, NextEvent) Then
                RtsExit_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
                RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "6fc867dc-0fc1-40f7-a403-c7fd010754c9", 0, SimSupport.SimPrimitives.NullString)
                RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()
                RetValue = True

                Return
            End If
        End If

        ' Flags 13, 14 and 15 are d18in_Perform_FC_P_Or_FC_P_A falling. This block pairs that edge
        ' with d14n False, "unreliable in" and D26in True.
        If (RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR) Then
            NextEvent = "501cad7f-9609-48f2-b549-85a0bb83fbaa"
            If Not d14n_Monitoring_Time.GetLatchedValue() And d9in_Occupancy_Status.GetLatchedValue() = "unreliable in" And D26in_Con_Variant_A_is_used.GetLatchedValue() And SenseTrigger(ChgFlg13, ChangeEventsActive, NextEvent) Then
                RtsExit_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
                RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "c0cceb1b-a328-4d3d-8236-32d18636b9cc", 0, SimSupport.SimPrimitives.NullString)
                RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()
                RetValue = True

                Return
            End If
        End If

        ' Flag 14, d18in falling, with occupancy "unreliable out" and d14n False.
        If (RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR) Then
            NextEvent = "501cad7f-9609-48f2-b549-85a0bb83fbaa"
            If d9in_Occupancy_Status.GetLatchedValue() = "unreliable out" And Not d14n_Monitoring_Time.GetLatchedValue() And SenseTrigger(ChgFlg14, ChangeEventsActive, NextEvent) Then
                RtsExit_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
                RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "615493cc-e4fd-4074-bde6-e07e67e26b15", 0, SimSupport.SimPrimitives.NullString)
                RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()
                RetValue = True

                Return
            End If
        End If

        ' Flag 15, d18in falling, with occupancy "occupied out" and d14n False. If several
        ' NOT_ABLE exits match in one pass, the earliest block wins. All of them enter ABLE and
        ' differ only in the action key notified.
        If (RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR) Then
            NextEvent = "501cad7f-9609-48f2-b549-85a0bb83fbaa"
            If Not d14n_Monitoring_Time.GetLatchedValue() And d9in_Occupancy_Status.GetLatchedValue() = "occupied out" And SenseTrigger(ChgFlg15, ChangeEventsActive, NextEvent) Then
                RtsExit_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
                RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "d38213c7-01b4-4085-a18a-41174dd0ad9b", 0, SimSupport.SimPrimitives.NullString)
                RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()
                RetValue = True

                Return
            End If
        End If

        ' FALLBACK_MODE goes to WAITING_FOR_FINISH_BOOTING when d51out_EST_EfeS_State becomes
        ' "BOOTING" (flag 1).
        If (RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_FALLBACK_MODE) Then
            NextEvent = "ff712efd-1128-4c0a-856a-ccf430db568e" '5
            If SenseTrigger(ChgFlg1, ChangeEventsActive, NextEvent) Then
                RtsExit_FALLBACK_MODE()
                RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "af05333f-8dfb-4282-a89c-1d4f4db22dbb", 0, SimSupport.SimPrimitives.NullString)
                RtsEnter_WAITING_FOR_FINISH_BOOTING()
                RetValue = True

                Return
            End If
        End If

        ' The only transition with no flag, so the only one that can fire while ChangeEventsActive
        ' is False. It fires once, on the first SMQueueStep after SMGInitialize has set the NotIn
        ' value. The enter/exit pair is notified under the same key placed in NextEvent, and no
        ' state field ever holds that key.
        If (RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_NotIn_F_Observe_Ability_to_be_Forced_to_clear) Then
            NextEvent = "29f2f01f-3515-471b-b2cb-0c005bfddfbb" 'ImplicitInitToDefaultState
            '***This section can be disabled so RtsEnter_DefaultState is not called.
            RtsNotify(Me, NotifyEnum.RtsEnterNotifyEnum, "29f2f01f-3515-471b-b2cb-0c005bfddfbb", 0, SimSupport.SimPrimitives.NullString)
            RtsNotify(Me, NotifyEnum.RtsExitNotifyEnum, "29f2f01f-3515-471b-b2cb-0c005bfddfbb", 0, SimSupport.SimPrimitives.NullString)
            RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "46284eb1-ea33-4776-9be1-efc1cf51f58d", 0, SimSupport.SimPrimitives.NullString)
            RtsEnter_WAITING_FOR_FINISH_BOOTING()
            RetValue = True

            Return
        End If

        ' OBSERVE goes to TECHNICAL_DISTURBANCE when D32in_Critical_Failure_TVPS rises (flag 2).
        ' RtsExit_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR also exits the active inner state and
        ' resets the inner field to NotIn, so the inner blocks stop matching until
        ' RtsDefault_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR runs again.
        If (RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR) Then
            NextEvent = "eb8e75aa-13f3-4d13-8eed-a2254cf5a1d7" '9
            If SenseTrigger(ChgFlg2, ChangeEventsActive, NextEvent) Then
                RtsExit_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()
                RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "a8e111d2-6629-44c0-8afe-49a5d1e71f82", 0, SimSupport.SimPrimitives.NullString)
                RtsEnter_TECHNICAL_DISTURBANCE()
                RetValue = True

                Return
            End If
        End If

        ' OBSERVE goes to WAITING on flag 3, a single edge on "BOOTING" Or "NO_OPERATING_VOLTAGE".
        ' A direct switch from one of these values to the other keeps the expression True and
        ' produces no edge.
        If (RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR) Then
            NextEvent = "eb8e75aa-13f3-4d13-8eed-a2254cf5a1d7" '10
            If SenseTrigger(ChgFlg3, ChangeEventsActive, NextEvent) Then
                RtsExit_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()
                RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "7bf7ca37-a9bf-4974-93f4-314bce4731f8", 0, SimSupport.SimPrimitives.NullString)
                RtsEnter_WAITING_FOR_FINISH_BOOTING()
                RetValue = True

                Return
            End If
        End If

        ' OBSERVE goes to FALLBACK_MODE when d51out becomes "FALLBACK_MODE" (flag 4). Neither the
        ' exit nor the FALLBACK entry writes d13out, so it keeps the value the inner state last
        ' set.
        If (RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR) Then
            NextEvent = "eb8e75aa-13f3-4d13-8eed-a2254cf5a1d7" '11
            If SenseTrigger(ChgFlg4, ChangeEventsActive, NextEvent) Then
                RtsExit_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()
                RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "683ff643-1e81-4c4b-9432-f15a2bb6dff3", 0, SimSupport.SimPrimitives.NullString)
                RtsEnter_FALLBACK_MODE()
                RetValue = True

                Return
            End If
        End If

        ' TECHNICAL_DISTURBANCE goes to FALLBACK_MODE on flag 16, the same "FALLBACK_MODE" edge as
        ' flag 4, tracked in its own variable.
        If (RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_TECHNICAL_DISTURBANCE) Then
            NextEvent = "995435af-2956-4f15-a4f1-8a71891bdbb1"
            If SenseTrigger(ChgFlg16, ChangeEventsActive, NextEvent) Then
                RtsExit_TECHNICAL_DISTURBANCE()
                RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "5f3b0905-1712-4fea-944d-7331b72b07a8", 0, SimSupport.SimPrimitives.NullString)
                RtsEnter_FALLBACK_MODE()
                RetValue = True

                Return
            End If
        End If

        ' TECHNICAL_DISTURBANCE returns to OBSERVE when D32in falls (flag 17). Re-entry goes
        ' through the default routine, which picks the inner state again from D26in instead of
        ' restoring the one that was left.
        If (RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_TECHNICAL_DISTURBANCE) Then
            NextEvent = "995435af-2956-4f15-a4f1-8a71891bdbb1" '13
            If SenseTrigger(ChgFlg17, ChangeEventsActive, NextEvent) Then
                RtsExit_TECHNICAL_DISTURBANCE()
                RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "08d84afe-a999-486a-9ad2-6299faa59070", 0, SimSupport.SimPrimitives.NullString)
                RtsDefault_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()
                RetValue = True

                Return
            End If
        End If

        ' Both WAITING exits use flag 18, d51out becoming "INITIALISING". This one also requires
        ' D32in True and leads to TECHNICAL_DISTURBANCE. The block order matters: the next block
        ' has no D32 guard, so if it came first, OBSERVE would be entered even with the failure
        ' input set.
        If (RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_WAITING_FOR_FINISH_BOOTING) Then
            NextEvent = "59a46040-8aed-4241-94e7-1b7570f8410d"
            If SenseTrigger(ChgFlg18, ChangeEventsActive, NextEvent) And D32in_Critical_Failure_TVPS.GetLatchedValue() Then
                RtsExit_WAITING_FOR_FINISH_BOOTING()
                RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "0c19c03b-667a-455c-9909-785bb2e66bbf", 0, SimSupport.SimPrimitives.NullString)
                RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "e703c6fc-3714-4d04-9460-ef3d8576b551", 0, SimSupport.SimPrimitives.NullString)
                RtsEnter_TECHNICAL_DISTURBANCE()
                RetValue = True

                Return
            End If
        End If

        ' Reached only when D32in is False at the "INITIALISING" edge. It enters OBSERVE and then
        ' the inner state chosen by the default routine.
        If (RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_WAITING_FOR_FINISH_BOOTING) Then
            NextEvent = "59a46040-8aed-4241-94e7-1b7570f8410d"
            If SenseTrigger(ChgFlg18, ChangeEventsActive, NextEvent) Then
                RtsExit_WAITING_FOR_FINISH_BOOTING()
                RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "0c19c03b-667a-455c-9909-785bb2e66bbf", 0, SimSupport.SimPrimitives.NullString)
                RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "d56b27c2-d937-409f-b773-50548f4d7fe4", 0, SimSupport.SimPrimitives.NullString)
                RtsDefault_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()
                RetValue = True

                Return
            End If
        End If

        ' No candidate matched. The startup loop in SMQueueStep stops on this value;
        ' RunChangeEvents ignores it.
        RetValue = False
    End Sub

    ''' <summary>
    ''' Registers the instance with the notification layer together with its inject, get-attribute
    ''' and set-attribute callbacks, then sets both state fields to NotIn under RtsBusy. It must run
    ''' before the first SMQueueStep. Otherwise the outer field still holds 0 (FALLBACK_MODE), the
    ''' default entry block never matches, and RtsBusy has not been created.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimInitialize()
        CurrentTime = New Time
        ' The three callbacks are Shared and receive the instance as pInstance, so they read and
        ' write its fields without Me.
        RtsNotifySynchronous(Me, NotifyEnum.RtsRegisterNotifyEnum, "d00a881f-2756-469e-9aa0-d4cab528388f", 0, SimSupport.SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
        RtsBase.RtsCreateSemaphore(RtsBusy)
        ' Both state writes happen between lock and unlock, so they are applied together under
        ' RtsBusy.
        RtsBase.RtsLock(RtsBusy)
        RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_NotIn_F_Observe_Ability_to_be_Forced_to_clear
        RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NotIn_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR
        RtsBase.RtsUnlock(RtsBusy)
    End Sub
    ''' <summary>
    ''' Only unregisters. Neither state field nor SMStarted is reset here.
    ''' </summary>
    Public Sub SMGTerminate()
        RtsUnregister(Me)
    End Sub

    ''' <summary>
    ''' Every RtsEnter_ routine follows the same order: record the key in OperatedStates, notify
    ''' enter, call SimCore.EnterState, then write the state field. The field therefore changes
    ''' last.
    ''' </summary>
    Private Sub RtsEnter_FALLBACK_MODE()
        If (Not OperatedStates.Contains("ff712efd-1128-4c0a-856a-ccf430db568e" & "|")) Then
            OperatedStates &= "ff712efd-1128-4c0a-856a-ccf430db568e" & "|"
        End If
        RtsNotify(Me, NotifyEnum.RtsEnterNotifyEnum, "ff712efd-1128-4c0a-856a-ccf430db568e", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("ff712efd-1128-4c0a-856a-ccf430db568e", "FALLBACK_MODE")
        RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_FALLBACK_MODE
    End Sub

    Private Sub RtsEnter_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()
        If (Not OperatedStates.Contains("eb8e75aa-13f3-4d13-8eed-a2254cf5a1d7" & "|")) Then
            OperatedStates &= "eb8e75aa-13f3-4d13-8eed-a2254cf5a1d7" & "|"
        End If
        RtsNotify(Me, NotifyEnum.RtsEnterNotifyEnum, "eb8e75aa-13f3-4d13-8eed-a2254cf5a1d7", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("eb8e75aa-13f3-4d13-8eed-a2254cf5a1d7", "OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR")
        RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR
    End Sub

    ''' <summary>
    ''' Besides the usual entry steps, this sets d13out to False, so every entry to a disturbance
    ''' clears the output whatever inner state was active before.
    ''' </summary>
    Private Sub RtsEnter_TECHNICAL_DISTURBANCE()
        If (Not OperatedStates.Contains("995435af-2956-4f15-a4f1-8a71891bdbb1" & "|")) Then
            OperatedStates &= "995435af-2956-4f15-a4f1-8a71891bdbb1" & "|"
        End If
        RtsNotify(Me, NotifyEnum.RtsEnterNotifyEnum, "995435af-2956-4f15-a4f1-8a71891bdbb1", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("995435af-2956-4f15-a4f1-8a71891bdbb1", "TECHNICAL_DISTURBANCE")
        RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_TECHNICAL_DISTURBANCE
        d13out_Able_To_Be_Forced_To_Clear.SetValue(False)
    End Sub

    Private Sub RtsEnter_WAITING_FOR_FINISH_BOOTING()
        If (Not OperatedStates.Contains("59a46040-8aed-4241-94e7-1b7570f8410d" & "|")) Then
            OperatedStates &= "59a46040-8aed-4241-94e7-1b7570f8410d" & "|"
        End If
        RtsNotify(Me, NotifyEnum.RtsEnterNotifyEnum, "59a46040-8aed-4241-94e7-1b7570f8410d", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("59a46040-8aed-4241-94e7-1b7570f8410d", "WAITING_FOR_FINISH_BOOTING")
        RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_WAITING_FOR_FINISH_BOOTING
    End Sub

    ''' <summary>
    ''' The only routine that sets d13out True; it writes the port after the inner field.
    ''' </summary>
    Private Sub RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()
        If (Not OperatedStates.Contains("36deab2a-005f-4bc8-811a-d2061c81d282" & "|")) Then
            OperatedStates &= "36deab2a-005f-4bc8-811a-d2061c81d282" & "|"
        End If
        RtsNotify(Me, NotifyEnum.RtsEnterNotifyEnum, "36deab2a-005f-4bc8-811a-d2061c81d282", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("36deab2a-005f-4bc8-811a-d2061c81d282", "OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR::ABLE_TO_BE_FORCED_TO_CLEAR")
        RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_ABLE_TO_BE_FORCED_TO_CLEAR
        d13out_Able_To_Be_Forced_To_Clear.SetValue(True)
    End Sub

    ''' <summary>
    ''' Writes d13out False after the inner field, mirroring the ABLE entry.
    ''' </summary>
    Private Sub RtsEnter_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
        If (Not OperatedStates.Contains("501cad7f-9609-48f2-b549-85a0bb83fbaa" & "|")) Then
            OperatedStates &= "501cad7f-9609-48f2-b549-85a0bb83fbaa" & "|"
        End If
        RtsNotify(Me, NotifyEnum.RtsEnterNotifyEnum, "501cad7f-9609-48f2-b549-85a0bb83fbaa", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("501cad7f-9609-48f2-b549-85a0bb83fbaa", "OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR::NOT_ABLE_TO_BE_FORCED_TO_CLEAR")
        RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR
        d13out_Able_To_Be_Forced_To_Clear.SetValue(False)
    End Sub

    ''' <summary>
    ''' Exit routines act only if the field still holds their state, so calling one for an inactive
    ''' state does nothing. They notify exit and then record the key through the matching
    ''' RtsExitSSOf_ routine, but leave the field for the next entry to overwrite.
    ''' </summary>
    Private Sub RtsExit_FALLBACK_MODE()
        If (RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_FALLBACK_MODE) Then
            RtsNotify(Me, NotifyEnum.RtsExitNotifyEnum, "ff712efd-1128-4c0a-856a-ccf430db568e", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_FALLBACK_MODE()
        End If
    End Sub

    ''' <summary>
    ''' OBSERVE's own exit is notified before RtsExitSSOf_ exits the inner state, so the outer exit
    ''' notification comes ahead of the inner one.
    ''' </summary>
    Private Sub RtsExit_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()
        If (RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR) Then
            RtsNotify(Me, NotifyEnum.RtsExitNotifyEnum, "eb8e75aa-13f3-4d13-8eed-a2254cf5a1d7", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()
        End If
    End Sub

    Private Sub RtsExit_TECHNICAL_DISTURBANCE()
        If (RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_TECHNICAL_DISTURBANCE) Then
            RtsNotify(Me, NotifyEnum.RtsExitNotifyEnum, "995435af-2956-4f15-a4f1-8a71891bdbb1", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_TECHNICAL_DISTURBANCE()
        End If
    End Sub

    Private Sub RtsExit_WAITING_FOR_FINISH_BOOTING()
        If (RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear = RtsF_Observe_Ability_to_be_Forced_to_clear_States.RtsF_Observe_Ability_to_be_Forced_to_clear_States_WAITING_FOR_FINISH_BOOTING) Then
            RtsNotify(Me, NotifyEnum.RtsExitNotifyEnum, "59a46040-8aed-4241-94e7-1b7570f8410d", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_WAITING_FOR_FINISH_BOOTING()
        End If
    End Sub


    ''' <summary>
    ''' Inner exits test the inner field, so RtsExitSSOf_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR can
    ''' reach both of them and only the one matching the field notifies.
    ''' </summary>
    Private Sub RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR()
        If (RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_ABLE_TO_BE_FORCED_TO_CLEAR) Then
            RtsNotify(Me, NotifyEnum.RtsExitNotifyEnum, "36deab2a-005f-4bc8-811a-d2061c81d282", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_ABLE_TO_BE_FORCED_TO_CLEAR()
        End If
    End Sub

    Private Sub RtsExit_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
        If (RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR) Then
            RtsNotify(Me, NotifyEnum.RtsExitNotifyEnum, "501cad7f-9609-48f2-b549-85a0bb83fbaa", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
        End If
    End Sub

    ''' <summary>
    ''' After an enter/exit notification pair under its own key, this enters OBSERVE and then
    ''' chooses the inner state from D26in_Con_Variant_A_is_used. True gives ABLE with d13out True;
    ''' False gives NOT_ABLE with d13out False. The chosen inner key is now recorded, so no inner
    ''' transition can fire in the same pass group.
    ''' </summary>
    Private Sub RtsDefault_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()
        RtsNotify(Me, NotifyEnum.RtsEnterNotifyEnum, "cf774fbe-50e6-42b0-a53a-9e4bcf40bdff", 0, SimSupport.SimPrimitives.NullString)
        RtsNotify(Me, NotifyEnum.RtsExitNotifyEnum, "cf774fbe-50e6-42b0-a53a-9e4bcf40bdff", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()
        ' Both branches send the same first action notification; they differ in the second
        ' notification and in the inner state entered.
        If D26in_Con_Variant_A_is_used.GetLatchedValue() = True Then
            RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "1f14bbbd-4297-418f-b950-2e02f0c855e5", 0, SimSupport.SimPrimitives.NullString)
            RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "62aecb41-4815-4d74-956f-5dee45719145", 0, SimSupport.SimPrimitives.NullString)
            RtsEnter_ABLE_TO_BE_FORCED_TO_CLEAR()
        Else
            RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "1f14bbbd-4297-418f-b950-2e02f0c855e5", 0, SimSupport.SimPrimitives.NullString)
            RtsNotify(Me, NotifyEnum.RtsActionNotifyEnum, "b6e2eebc-7c3f-4a0c-9979-1968f7e920a7", 0, SimSupport.SimPrimitives.NullString)
            RtsEnter_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
        End If
    End Sub

    ''' <summary>
    ''' Shared callback registered in SMGInitialize. Its body is empty, so an injected event changes
    ''' no state and RetValue keeps the value the caller passed.
    ''' </summary>
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_Observe_Ability_to_be_Forced_to_clear)

    End Sub

    ''' <summary>
    ''' Matches Name against fixed strings and writes the converted value into the ByRef Value. ret
    ''' carries TypeConverter.ConvertToString's result back through RetValue. A name that matches
    ''' nothing leaves Value untouched and returns 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Observe_Ability_to_be_Forced_to_clear)
        Dim ret As Integer = 0
        If (Name = "RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear") Then
            ret = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear, "RtsF_Observe_Ability_to_be_Forced_to_clear_States")
        End If

        If (Name = "RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR") Then
            ret = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR, "RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States")
        End If

        If (Name = "RtsBusy") Then
            ret = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If

        If (Name = "RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear") Then
            ret = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear, "RtsF_Observe_Ability_to_be_Forced_to_clear_States")
        End If

        If (Name = "RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR") Then
            ret = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR, "RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States")
        End If

        If (Name = "RtsBusy") Then
            ret = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If

        ' The names starting with $ return metadata: the class and model id strings also passed in
        ' SMGInitialize. ret stays 0 for them.
        If (Name = "$ClassID") Then
            Value = "d00a881f-2756-469e-9aa0-d4cab528388f"
        End If

        If (Name = "$Model") Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If

        ' Produces a count followed by names, each preceded by '|', for example
        ' "6|RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear|..." up to the last name.
        If (Name = "$AttributeNames") Then
            Value = "6"

            Value &= "|" & "RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear"
            Value &= "|" & "RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR"
            Value &= "|" & "RtsBusy"
            Value &= "|" & "RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear"
            Value &= "|" & "RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR"
            Value &= "|" & "RtsBusy"
        End If

        RetValue = ret
    End Sub

    ''' <summary>
    ''' Writes a state field or RtsBusy from its string form through
    ''' TypeConverter.ConvertFromString, passing the enum Type. The field is written directly, with
    ''' no exit or entry routines, so no notifications are sent, OperatedStates is untouched and
    ''' d13out keeps its value. Unknown names return 0.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Observe_Ability_to_be_Forced_to_clear)
        Dim ret As Integer = 0

        If (Name = "RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear") Then
            ret = TypeConverter.ConvertFromString(pInstance.RtsCurrent_F_Observe_Ability_to_be_Forced_to_clear, Value, "RtsF_Observe_Ability_to_be_Forced_to_clear_States", GetType(RtsF_Observe_Ability_to_be_Forced_to_clear_States))
        End If

        If (Name = "RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR") Then
            ret = TypeConverter.ConvertFromString(pInstance.RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR, Value, "RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States", GetType(RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States))
        End If

        If (Name = "RtsBusy") Then
            ret = TypeConverter.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))
        End If

        RetValue = ret
    End Sub
    ''' <summary>
    ''' Records the exited state's key so SenseTrigger blocks further transitions out of it for the
    ''' rest of the pass group. A state with no inner states needs nothing more.
    ''' </summary>
    Private Sub RtsExitSSOf_FALLBACK_MODE()
        If (Not OperatedStates.Contains("ff712efd-1128-4c0a-856a-ccf430db568e" & "|")) Then
            OperatedStates &= "ff712efd-1128-4c0a-856a-ccf430db568e" & "|"
        End If

    End Sub

    ''' <summary>
    ''' Records OBSERVE's key, exits whichever inner state is active, then sets the inner field to
    ''' NotIn so the inner blocks in RtsRunToCompletion no longer match.
    ''' </summary>
    Private Sub RtsExitSSOf_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR()
        If (Not OperatedStates.Contains("eb8e75aa-13f3-4d13-8eed-a2254cf5a1d7" & "|")) Then
            OperatedStates &= "eb8e75aa-13f3-4d13-8eed-a2254cf5a1d7" & "|"
        End If

        Select Case RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR
            Case RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_ABLE_TO_BE_FORCED_TO_CLEAR
                RtsExit_ABLE_TO_BE_FORCED_TO_CLEAR()
            Case RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NOT_ABLE_TO_BE_FORCED_TO_CLEAR
                RtsExit_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
        End Select

        RtsCurrent_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR = RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States.RtsF_Observe_Ability_to_be_Forced_to_clearOBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR_States_NotIn_OBSERVE_ABILITY_TO_BE_FORCED_TO_CLEAR
    End Sub

    Private Sub RtsExitSSOf_TECHNICAL_DISTURBANCE()
        If (Not OperatedStates.Contains("995435af-2956-4f15-a4f1-8a71891bdbb1" & "|")) Then
            OperatedStates &= "995435af-2956-4f15-a4f1-8a71891bdbb1" & "|"
        End If

    End Sub

    Private Sub RtsExitSSOf_WAITING_FOR_FINISH_BOOTING()
        If (Not OperatedStates.Contains("59a46040-8aed-4241-94e7-1b7570f8410d" & "|")) Then
            OperatedStates &= "59a46040-8aed-4241-94e7-1b7570f8410d" & "|"
        End If

    End Sub

    Private Sub RtsExitSSOf_ABLE_TO_BE_FORCED_TO_CLEAR()
        If (Not OperatedStates.Contains("36deab2a-005f-4bc8-811a-d2061c81d282" & "|")) Then
            OperatedStates &= "36deab2a-005f-4bc8-811a-d2061c81d282" & "|"
        End If

    End Sub

    Private Sub RtsExitSSOf_NOT_ABLE_TO_BE_FORCED_TO_CLEAR()
        If (Not OperatedStates.Contains("501cad7f-9609-48f2-b549-85a0bb83fbaa" & "|")) Then
            OperatedStates &= "501cad7f-9609-48f2-b549-85a0bb83fbaa" & "|"
        End If

    End Sub

    ''' <summary>
    ''' Stores the step time and reports a TTL of 10000 on every call; it makes no transitions.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
        Dim LocalTTL As Duration = 10000
        CurrentTime = NewCurrentTime
        TTL = LocalTTL
    End Sub


    ''' <summary>
    ''' Per-step order: on the first call only, loop RtsRunToCompletion with change events off until
    ''' it returns False; then dispatch queued messages, update time and evaluate change events.
    ''' Trace after SMGInitialize: the first pass sees NotIn, enters WAITING_FOR_FINISH_BOOTING and
    ''' returns True. The second pass finds only flag-guarded WAITING blocks, SenseTrigger returns
    ''' False, and the loop ends.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        If Not SMStarted Then
            Dim RunToCompletionTesting As Boolean = True
            Do While RunToCompletionTesting
                RtsRunToCompletion(RunToCompletionTesting)
            Loop
            SMStarted = True
        End If

        ' Queued messages are dispatched before time is stored and before RunChangeEvents samples
        ' the inputs.
        GetQueue.DispatchAllExisting(Me)

        ' The CurrentTime parameter shadows the field here; SMStep copies it into the field.
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub
    ''' <summary>
    ''' Samples every trigger expression once, flags those that went False to True since the last
    ''' call, clears OperatedStates once, and runs 18 RtsRunToCompletion passes, so transitions can
    ''' cascade through several states without leaving a state already touched. It then stores the
    ''' sampled values as the new last values and replays single edges while the input ports report
    ''' pending Decrement work. Finally it clears every flag.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim RetValue As Boolean = False

        ' Several numbers share one expression: 10, 11 and 12 are Not d14n; 13, 14 and 15 are Not
        ' d18in; 4 and 16 are "FALLBACK_MODE". Each is tracked separately, so every transition
        ' keyed on it sees the same edge.
        Dim testExpr12 As Boolean = Not d14n_Monitoring_Time.GetLatchedValue()
        ChgFlg12 = EvalTrigger(testExpr12, ChgFlgLast12)

        Dim testExpr13 As Boolean = Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
        ChgFlg13 = EvalTrigger(testExpr13, ChgFlgLast13)

        Dim testExpr9 As Boolean = d9in_Occupancy_Status.GetLatchedValue() = "unreliable out"
        ChgFlg9 = EvalTrigger(testExpr9, ChgFlgLast9)

        Dim testExpr7 As Boolean = d9in_Occupancy_Status.GetLatchedValue() = "vacant"
        ChgFlg7 = EvalTrigger(testExpr7, ChgFlgLast7)

        Dim testExpr10 As Boolean = Not d14n_Monitoring_Time.GetLatchedValue()
        ChgFlg10 = EvalTrigger(testExpr10, ChgFlgLast10)

        Dim testExpr8 As Boolean = d9in_Occupancy_Status.GetLatchedValue() = "occupied out"
        ChgFlg8 = EvalTrigger(testExpr8, ChgFlgLast8)

        Dim testExpr18 As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "INITIALISING"
        ChgFlg18 = EvalTrigger(testExpr18, ChgFlgLast18)

        Dim testExpr15 As Boolean = Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
        ChgFlg15 = EvalTrigger(testExpr15, ChgFlgLast15)

        Dim testExpr4 As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE"
        ChgFlg4 = EvalTrigger(testExpr4, ChgFlgLast4)

        Dim testExpr1 As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING"
        ChgFlg1 = EvalTrigger(testExpr1, ChgFlgLast1)

        Dim testExpr6 As Boolean = d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
        ChgFlg6 = EvalTrigger(testExpr6, ChgFlgLast6)

        Dim testExpr2 As Boolean = D32in_Critical_Failure_TVPS.GetLatchedValue()
        ChgFlg2 = EvalTrigger(testExpr2, ChgFlgLast2)

        Dim testExpr17 As Boolean = Not D32in_Critical_Failure_TVPS.GetLatchedValue()
        ChgFlg17 = EvalTrigger(testExpr17, ChgFlgLast17)

        Dim testExpr3 As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING" Or d51out_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE"
        ChgFlg3 = EvalTrigger(testExpr3, ChgFlgLast3)

        Dim testExpr14 As Boolean = Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue()
        ChgFlg14 = EvalTrigger(testExpr14, ChgFlgLast14)

        Dim testExpr5 As Boolean = d14n_Monitoring_Time.GetLatchedValue()
        ChgFlg5 = EvalTrigger(testExpr5, ChgFlgLast5)

        Dim testExpr11 As Boolean = Not d14n_Monitoring_Time.GetLatchedValue()
        ChgFlg11 = EvalTrigger(testExpr11, ChgFlgLast11)

        Dim testExpr16 As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE"
        ChgFlg16 = EvalTrigger(testExpr16, ChgFlgLast16)
        ' Cleared once for the whole group of passes, not per pass. Trace: in NOT_ABLE with d14n
        ' and d18in False, occupancy moves from "vacant" to "occupied out", so ChgFlg8 is True.
        ' Pass one fires NOT_ABLE to ABLE and records both keys. Pass two finds ABLE's key already
        ' recorded, so no ABLE exit fires, and the remaining passes do nothing.
        OperatedStates = ""
        RtsRunToCompletion(RetValue, True)


        RtsRunToCompletion(RetValue, True)


        RtsRunToCompletion(RetValue, True)


        RtsRunToCompletion(RetValue, True)


        RtsRunToCompletion(RetValue, True)


        RtsRunToCompletion(RetValue, True)


        RtsRunToCompletion(RetValue, True)


        RtsRunToCompletion(RetValue, True)


        RtsRunToCompletion(RetValue, True)


        RtsRunToCompletion(RetValue, True)


        RtsRunToCompletion(RetValue, True)


        RtsRunToCompletion(RetValue, True)


        RtsRunToCompletion(RetValue, True)


        RtsRunToCompletion(RetValue, True)


        RtsRunToCompletion(RetValue, True)


        RtsRunToCompletion(RetValue, True)


        RtsRunToCompletion(RetValue, True)


        RtsRunToCompletion(RetValue, True)

        ' Stored only after all 18 passes, so every pass in the group sees the same edge flags;
        ' the next call compares against these values.
        ChgFlgLast12 = testExpr12
        ChgFlgLast13 = testExpr13
        ChgFlgLast9 = testExpr9
        ChgFlgLast7 = testExpr7
        ChgFlgLast10 = testExpr10
        ChgFlgLast8 = testExpr8
        ChgFlgLast18 = testExpr18
        ChgFlgLast15 = testExpr15
        ChgFlgLast4 = testExpr4
        ChgFlgLast1 = testExpr1
        ChgFlgLast6 = testExpr6
        ChgFlgLast2 = testExpr2
        ChgFlgLast17 = testExpr17
        ChgFlgLast3 = testExpr3
        ChgFlgLast14 = testExpr14
        ChgFlgLast5 = testExpr5
        ChgFlgLast11 = testExpr11
        ChgFlgLast16 = testExpr16

        ' Repeats while DecrementInPorts returns True. Each iteration reads every expression
        ' twice, first with MaskInPorts(True) and then with MaskInPorts(False). Edge N is replayed
        ' on its own only when ChgFlgN was set at the start of the iteration, the unmasked value
        ' is True and the masked value is False.
        While Me.DecrementInPorts()
            Me.MaskInPorts(True)

            Dim maskedExpr12 As Boolean = (Not d14n_Monitoring_Time.GetLatchedValue())
            Dim maskedExpr13 As Boolean = (Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue())
            Dim maskedExpr9 As Boolean = (d9in_Occupancy_Status.GetLatchedValue() = "unreliable out")
            Dim maskedExpr7 As Boolean = (d9in_Occupancy_Status.GetLatchedValue() = "vacant")
            Dim maskedExpr10 As Boolean = (Not d14n_Monitoring_Time.GetLatchedValue())
            Dim maskedExpr8 As Boolean = (d9in_Occupancy_Status.GetLatchedValue() = "occupied out")
            Dim maskedExpr18 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue() = "INITIALISING")
            Dim maskedExpr15 As Boolean = (Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue())
            Dim maskedExpr4 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE")
            Dim maskedExpr1 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING")
            Dim maskedExpr6 As Boolean = (d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue())
            Dim maskedExpr2 As Boolean = (D32in_Critical_Failure_TVPS.GetLatchedValue())
            Dim maskedExpr17 As Boolean = (Not D32in_Critical_Failure_TVPS.GetLatchedValue())
            Dim maskedExpr3 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING" Or d51out_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE")
            Dim maskedExpr14 As Boolean = (Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue())
            Dim maskedExpr5 As Boolean = (d14n_Monitoring_Time.GetLatchedValue())
            Dim maskedExpr11 As Boolean = (Not d14n_Monitoring_Time.GetLatchedValue())
            Dim maskedExpr16 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE")

            Me.MaskInPorts(False)

            testExpr12 = (Not d14n_Monitoring_Time.GetLatchedValue())
            testExpr13 = (Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue())
            testExpr9 = (d9in_Occupancy_Status.GetLatchedValue() = "unreliable out")
            testExpr7 = (d9in_Occupancy_Status.GetLatchedValue() = "vacant")
            testExpr10 = (Not d14n_Monitoring_Time.GetLatchedValue())
            testExpr8 = (d9in_Occupancy_Status.GetLatchedValue() = "occupied out")
            testExpr18 = (d51out_EST_EfeS_State.GetLatchedValue() = "INITIALISING")
            testExpr15 = (Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue())
            testExpr4 = (d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE")
            testExpr1 = (d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING")
            testExpr6 = (d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue())
            testExpr2 = (D32in_Critical_Failure_TVPS.GetLatchedValue())
            testExpr17 = (Not D32in_Critical_Failure_TVPS.GetLatchedValue())
            testExpr3 = (d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING" Or d51out_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE")
            testExpr14 = (Not d18in_Perform_FC_P_Or_FC_P_A.GetLatchedValue())
            testExpr5 = (d14n_Monitoring_Time.GetLatchedValue())
            testExpr11 = (Not d14n_Monitoring_Time.GetLatchedValue())
            testExpr16 = (d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE")

            ' Snapshot taken before the blocks below rewrite the ChgFlg fields, so every block in
            ' this iteration tests the flags as they stood when it began. After an iteration that
            ' replays an edge, only the last replayed flag remains True, so at most that flag can
            ' replay in the next iteration.
            Dim prevFlg12 As Boolean = ChgFlg12
            Dim prevFlg13 As Boolean = ChgFlg13
            Dim prevFlg9 As Boolean = ChgFlg9
            Dim prevFlg7 As Boolean = ChgFlg7
            Dim prevFlg10 As Boolean = ChgFlg10
            Dim prevFlg8 As Boolean = ChgFlg8
            Dim prevFlg18 As Boolean = ChgFlg18
            Dim prevFlg15 As Boolean = ChgFlg15
            Dim prevFlg4 As Boolean = ChgFlg4
            Dim prevFlg1 As Boolean = ChgFlg1
            Dim prevFlg6 As Boolean = ChgFlg6
            Dim prevFlg2 As Boolean = ChgFlg2
            Dim prevFlg17 As Boolean = ChgFlg17
            Dim prevFlg3 As Boolean = ChgFlg3
            Dim prevFlg14 As Boolean = ChgFlg14
            Dim prevFlg5 As Boolean = ChgFlg5
            Dim prevFlg11 As Boolean = ChgFlg11
            Dim prevFlg16 As Boolean = ChgFlg16

            ' Each replay sets only its own flag, clears OperatedStates and runs one
            ' RtsRunToCompletion pass. The only candidates are the transitions keyed on that flag
            ' and the NotIn default entry.
            If prevFlg12 And testExpr12 And Not maskedExpr12 Then
                ChgFlg12 = True
                ChgFlg13 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg17 = False
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg5 = False
                ChgFlg11 = False
                ChgFlg16 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)


            End If
            If prevFlg13 And testExpr13 And Not maskedExpr13 Then
                ChgFlg12 = False
                ChgFlg13 = True
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg17 = False
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg5 = False
                ChgFlg11 = False
                ChgFlg16 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)


            End If
            If prevFlg9 And testExpr9 And Not maskedExpr9 Then
                ChgFlg12 = False
                ChgFlg13 = False
                ChgFlg9 = True
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg17 = False
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg5 = False
                ChgFlg11 = False
                ChgFlg16 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)


            End If
            If prevFlg7 And testExpr7 And Not maskedExpr7 Then
                ChgFlg12 = False
                ChgFlg13 = False
                ChgFlg9 = False
                ChgFlg7 = True
                ChgFlg10 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg17 = False
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg5 = False
                ChgFlg11 = False
                ChgFlg16 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)


            End If
            If prevFlg10 And testExpr10 And Not maskedExpr10 Then
                ChgFlg12 = False
                ChgFlg13 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = True
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg17 = False
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg5 = False
                ChgFlg11 = False
                ChgFlg16 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)


            End If
            If prevFlg8 And testExpr8 And Not maskedExpr8 Then
                ChgFlg12 = False
                ChgFlg13 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg8 = True
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg17 = False
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg5 = False
                ChgFlg11 = False
                ChgFlg16 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)


            End If
            If prevFlg18 And testExpr18 And Not maskedExpr18 Then
                ChgFlg12 = False
                ChgFlg13 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg8 = False
                ChgFlg18 = True
                ChgFlg15 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg17 = False
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg5 = False
                ChgFlg11 = False
                ChgFlg16 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)


            End If
            If prevFlg15 And testExpr15 And Not maskedExpr15 Then
                ChgFlg12 = False
                ChgFlg13 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = True
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg17 = False
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg5 = False
                ChgFlg11 = False
                ChgFlg16 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)


            End If
            If prevFlg4 And testExpr4 And Not maskedExpr4 Then
                ChgFlg12 = False
                ChgFlg13 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg4 = True
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg17 = False
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg5 = False
                ChgFlg11 = False
                ChgFlg16 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)


            End If
            If prevFlg1 And testExpr1 And Not maskedExpr1 Then
                ChgFlg12 = False
                ChgFlg13 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg4 = False
                ChgFlg1 = True
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg17 = False
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg5 = False
                ChgFlg11 = False
                ChgFlg16 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)


            End If
            If prevFlg6 And testExpr6 And Not maskedExpr6 Then
                ChgFlg12 = False
                ChgFlg13 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg6 = True
                ChgFlg2 = False
                ChgFlg17 = False
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg5 = False
                ChgFlg11 = False
                ChgFlg16 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)


            End If
            If prevFlg2 And testExpr2 And Not maskedExpr2 Then
                ChgFlg12 = False
                ChgFlg13 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg2 = True
                ChgFlg17 = False
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg5 = False
                ChgFlg11 = False
                ChgFlg16 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)


            End If
            If prevFlg17 And testExpr17 And Not maskedExpr17 Then
                ChgFlg12 = False
                ChgFlg13 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg17 = True
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg5 = False
                ChgFlg11 = False
                ChgFlg16 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)


            End If
            If prevFlg3 And testExpr3 And Not maskedExpr3 Then
                ChgFlg12 = False
                ChgFlg13 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg17 = False
                ChgFlg3 = True
                ChgFlg14 = False
                ChgFlg5 = False
                ChgFlg11 = False
                ChgFlg16 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)


            End If
            If prevFlg14 And testExpr14 And Not maskedExpr14 Then
                ChgFlg12 = False
                ChgFlg13 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg17 = False
                ChgFlg3 = False
                ChgFlg14 = True
                ChgFlg5 = False
                ChgFlg11 = False
                ChgFlg16 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)


            End If
            If prevFlg5 And testExpr5 And Not maskedExpr5 Then
                ChgFlg12 = False
                ChgFlg13 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg17 = False
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg5 = True
                ChgFlg11 = False
                ChgFlg16 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)


            End If
            If prevFlg11 And testExpr11 And Not maskedExpr11 Then
                ChgFlg12 = False
                ChgFlg13 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg17 = False
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg5 = False
                ChgFlg11 = True
                ChgFlg16 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)


            End If
            If prevFlg16 And testExpr16 And Not maskedExpr16 Then
                ChgFlg12 = False
                ChgFlg13 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg10 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg4 = False
                ChgFlg1 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg17 = False
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg5 = False
                ChgFlg11 = False
                ChgFlg16 = True
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)


            End If

        End While
        ' Clearing every flag ends the edges when the call returns; the next call recomputes them
        ' from the stored last values.
        ChgFlg12 = False
        ChgFlg13 = False
        ChgFlg9 = False
        ChgFlg7 = False
        ChgFlg10 = False
        ChgFlg8 = False
        ChgFlg18 = False
        ChgFlg15 = False
        ChgFlg4 = False
        ChgFlg1 = False
        ChgFlg6 = False
        ChgFlg2 = False
        ChgFlg17 = False
        ChgFlg3 = False
        ChgFlg14 = False
        ChgFlg5 = False
        ChgFlg11 = False
        ChgFlg16 = False

    End Sub

    ''' <summary>
    ''' Returns True only when change events are active, ThisState's key plus '|' is absent from
    ''' OperatedStates, and ExprValue is True. ThisState is the source state's key, so once that
    ''' state has been entered or exited in the group, its transitions are blocked. Example:
    ''' ExprValue True, change events active, and OperatedStates holding that key plus '|' gives
    ''' False.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        Dim RetValue As Boolean = False
        If ChangeEventActive Then
            If Not OperatedStates.Contains(ThisState & "|") Then
                If ExprValue Then
                    RetValue = True
                End If
            End If
        End If
        Return RetValue
    End Function
    ''' <summary>
    ''' Rising-edge test: True only when ExprValue is True and LastExprValue is False. True to True,
    ''' False to False and True to False all give False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        Dim RetValue As Boolean = False
        If ExprValue And Not LastExprValue Then
            RetValue = True
        End If
        Return RetValue
    End Function


    ''' <summary>
    ''' VB's Or does not short-circuit, so every port's Decrement runs on each call even after one
    ''' returns True; the result is True if any of them did.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        Dim RetValue As Boolean = False
        RetValue = RetValue Or d14n_Monitoring_Time.Decrement
        RetValue = RetValue Or d18in_Perform_FC_P_Or_FC_P_A.Decrement
        RetValue = RetValue Or D26in_Con_Variant_A_is_used.Decrement
        RetValue = RetValue Or D32in_Critical_Failure_TVPS.Decrement
        RetValue = RetValue Or d51out_EST_EfeS_State.Decrement
        RetValue = RetValue Or d9in_Occupancy_Status.Decrement


        Return RetValue
    End Function

    ''' <summary>
    ''' Applies the same Mask setting to all six input ports. RunChangeEvents sets it True for the
    ''' masked reads and False again before the unmasked reads.
    ''' </summary>
    Public Sub MaskInPorts(What As Boolean)

        d14n_Monitoring_Time.Mask(What)
        d18in_Perform_FC_P_Or_FC_P_A.Mask(What)
        D26in_Con_Variant_A_is_used.Mask(What)
        D32in_Critical_Failure_TVPS.Mask(What)
        d51out_EST_EfeS_State.Mask(What)
        d9in_Occupancy_Status.Mask(What)

    End Sub
    ''' <summary>
    ''' Overridable, so a subclass can supply another queue; SMQueueStep dispatches through this
    ''' call rather than reading TheQueue directly.
    ''' </summary>
    Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue

        Return TheQueue
    End Function
    ''' <summary>
    ''' Queue type whose DispatchOne delivers messages to this class.
    ''' </summary>
    Protected Class F_Observe_Ability_to_be_Forced_to_clearSMQueue
        Inherits SMQueue

        ''' <summary>
        ''' Assigning Target to pInstance needs Target to be an
        ''' F_Observe_Ability_to_be_Forced_to_clear; any other SMQueued type fails the conversion at
        ''' run time. The Select on the message id has no cases, so dispatching only records the
        ''' sender.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim pInstance As F_Observe_Ability_to_be_Forced_to_clear
            pInstance = Target
            pInstance.Sender = Msg.GetSender()

            Select Case Msg.GetId()
            End Select
        End Sub
    End Class

    ''' <summary>
    ''' Nested subclass that adds nothing to TypeConverterBase. The attribute callbacks call its
    ''' conversion methods through this class name.
    ''' </summary>
    Public Class TypeConverter
        Inherits TypeConverterBase
    End Class

End Class
End Namespace
