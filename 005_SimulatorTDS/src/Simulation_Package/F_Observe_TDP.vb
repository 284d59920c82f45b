' Runs a hierarchical state machine that watches TDP passing inputs and publishes a passing status
' and a direction as strings on two output ports. Each nesting level keeps its own current-state
' field, and entry, exit and default-entry procedures walk that hierarchy while reporting every
' step to the simulation runtime. A host calls SMGInitialize once and then SMQueueStep each tick.
' The first tick takes the initial transition, SMStep fires elapsed state timers, and
' RunChangeEvents turns rising edges of input expressions into flags. RtsRunToCompletion then
' turns those flags into at most one transition per call, and OperatedStates keeps a state from
' moving twice within one change-event pass.
Namespace Simulation_Package
''' <summary>
''' Passing False to ToolboxItemAttribute keeps this class out of the designer toolbox; it has no
''' effect on how the state machine runs.
''' </summary>
<System.ComponentModel.ToolboxItem(false)> _
Public Class F_Observe_TDP
        Implements SMSupport.SMQueued

#Region "State Variables"
    ''' <summary>
    ''' Each nesting level of the statechart stores its active child in its own field, named after
    ''' the parent state. A field only means something while its parent is active. Otherwise it
    ''' holds that level's NotIn value, which SMGInitialize sets at start and the RtsExitSSOf_*
    ''' procedures restore when the parent is left. Moves from one leaf to another never pass
    ''' through NotIn, because the entry procedure simply overwrites the field.
    ''' </summary>
    Private RtsCurrent_F_Observe_TDP As RtsF_Observe_TDP_States
    ''' <summary>
    ''' Top level. FALLBACK_MODE and NOT_FAILED are the two real states; NotIn_F_Observe_TDP holds
    ''' only until the first run-to-completion step, which takes an unguarded transition out of it
    ''' into NOT_FAILED. The members carry no explicit values, so they number from zero:
    ''' FALLBACK_MODE is 0, NOT_FAILED is 1 and NotIn is 2, which is what RtsGetAttributeValue
    ''' reports after CInt.
    ''' </summary>
    Enum RtsF_Observe_TDP_States
        RtsF_Observe_TDP_States_FALLBACK_MODE
        RtsF_Observe_TDP_States_NOT_FAILED
        RtsF_Observe_TDP_States_NotIn_F_Observe_TDP
    End Enum
    ''' <summary>
    ''' Sub-state of NOT_FAILED. Every entry into NOT_FAILED lands in WAITING_FOR_FINISHED_BOOTING,
    ''' because RtsDefault_NOT_FAILED is the only caller of RtsEnter_NOT_FAILED. OPERATIONAL is
    ''' reached once the EfeS state input changes to INITIALISING.
    ''' </summary>
    Private RtsCurrent_NOT_FAILED As RtsF_Observe_TDPNOT_FAILED_States
    Enum RtsF_Observe_TDPNOT_FAILED_States
        RtsF_Observe_TDPNOT_FAILED_States_WAITING_FOR_FINISHED_BOOTING
        RtsF_Observe_TDPNOT_FAILED_States_OPERATIONAL
        RtsF_Observe_TDPNOT_FAILED_States_NotIn_NOT_FAILED
    End Enum
    ''' <summary>
    ''' Sub-state of OPERATIONAL. RtsDefault_OPERATIONAL decides once, from the latched D56 input,
    ''' which of the two branches is entered. No transition moves between the branches, so a change
    ''' of that input only takes effect the next time OPERATIONAL is entered.
    ''' </summary>
    Private RtsCurrent_OPERATIONAL As RtsF_Observe_TDPOPERATIONAL_States
    Enum RtsF_Observe_TDPOPERATIONAL_States
        RtsF_Observe_TDPOPERATIONAL_States_TDP_WITH_DIRECTION
        RtsF_Observe_TDPOPERATIONAL_States_TDP_WITHOUT_DIRECTION
        RtsF_Observe_TDPOPERATIONAL_States_NotIn_OPERATIONAL
    End Enum
    ''' <summary>
    ''' Sub-state of TDP_WITH_DIRECTION: normal monitoring or TECHNICALLY_DISTURBED. The state
    ''' switches on rising edges of the critical-failure input and of its negation.
    ''' </summary>
    Private RtsCurrent_TDP_WITH_DIRECTION As RtsF_Observe_TDPTDP_WITH_DIRECTION_States
    Enum RtsF_Observe_TDPTDP_WITH_DIRECTION_States
        RtsF_Observe_TDPTDP_WITH_DIRECTION_States_MONITORING_TDP_WITH_DIRECTION
        RtsF_Observe_TDPTDP_WITH_DIRECTION_States_TECHNICALLY_DISTURBED
        RtsF_Observe_TDPTDP_WITH_DIRECTION_States_NotIn_TDP_WITH_DIRECTION
    End Enum
    ''' <summary>
    ''' Leaf states of the with-direction branch. NOT_PASSED is the default leaf. The two PASSED
    ''' states and the undefined-pattern wait each run a timer. Among the leaf transitions,
    ''' OPERATIONALLY_DISTURBED is left only by a new passing edge.
    ''' </summary>
    Private RtsCurrent_MONITORING_TDP_WITH_DIRECTION As RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States
    Enum RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States
        RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_NOT_PASSED
        RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_AGAINST_REFERENCE_DIRECTION
        RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_IN_REFERENCE_DIRECTION
        RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_OPERATIONALLY_DISTURBED
        RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN
        RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_NotIn_MONITORING_TDP_WITH_DIRECTION
    End Enum
    ''' <summary>
    ''' One timer per timed leaf state. Each is started in its state's entry procedure with a
    ''' latched delay input and stopped in its exit procedure, and SMStep advances and checks it
    ''' every tick.
    ''' </summary>
    Private RtsAttPASSED_AGAINST_REFERENCE_DIRECTION_Timer1 As SMSupport.RtsTimer
    Private RtsAttPASSED_IN_REFERENCE_DIRECTION_Timer1 As SMSupport.RtsTimer
    Private RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1 As SMSupport.RtsTimer
    ''' <summary>
    ''' Sub-state of TDP_WITHOUT_DIRECTION, the direction-less mirror of the TDP_WITH_DIRECTION
    ''' level. Its disturbed state is the TECHNICALLY_DISTURBED_1 member.
    ''' </summary>
    Private RtsCurrent_TDP_WITHOUT_DIRECTION As RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States
    Enum RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States
        RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_MONITORING_TDP_WITHOUT_DIRECTION
        RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_TECHNICALLY_DISTURBED_1
        RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_NotIn_TDP_WITHOUT_DIRECTION
    End Enum
    ''' <summary>
    ''' Leaf states of the without-direction branch. They mirror the with-direction leaves but have
    ''' a single PASSED state, which the T61 passing input leads to.
    ''' </summary>
    Private RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION As RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States
    Enum RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States
        RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_NOT_PASSED_1
        RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_PASSED
        RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_OPERATIONALLY_DISTURBED_1
        RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1
        RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_NotIn_MONITORING_TDP_WITHOUT_DIRECTION
    End Enum
    ''' <summary>
    ''' Timers of the two timed leaves of the without-direction branch. They are started, stopped
    ''' and stepped exactly like the with-direction timers.
    ''' </summary>
    Private RtsAttPASSED_Timer1 As SMSupport.RtsTimer
    Private RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1 As SMSupport.RtsTimer

#End Region

#Region "Protection Variables"
    ''' <summary>
    ''' Taken with RtsLock and released with RtsUnlock around the body of SMGInitialize and around
    ''' each timer-expiry handler; RunChangeEvents and SMQueueStep do not take it themselves.
    ''' </summary>
    Private RtsBusy As SMSupport.RtsSemaphore
    ''' <summary>
    ''' Edge-detection pairs, one pair for each of the 24 change-guarded transitions in
    ''' RtsRunToCompletion. ChgFlgLastN holds the guard expression's value from the previous
    ''' RunChangeEvents pass. ChgFlgN is set by EvalTrigger when the expression is True now but was
    ''' False then. The number only ties a flag to its transition; the order in which transitions
    ''' are tried is set by RtsRunToCompletion, not by the flag numbers.
    ''' </summary>
    Dim ChgFlgLast9 As [Boolean]
    Dim ChgFlg9 As [Boolean]
    Dim ChgFlgLast3 As [Boolean]
    Dim ChgFlg3 As [Boolean]
    Dim ChgFlgLast5 As [Boolean]
    Dim ChgFlg5 As [Boolean]
    Dim ChgFlgLast10 As [Boolean]
    Dim ChgFlg10 As [Boolean]
    Dim ChgFlgLast7 As [Boolean]
    Dim ChgFlg7 As [Boolean]
    Dim ChgFlgLast15 As [Boolean]
    Dim ChgFlg15 As [Boolean]
    Dim ChgFlgLast14 As [Boolean]
    Dim ChgFlg14 As [Boolean]
    Dim ChgFlgLast2 As [Boolean]
    Dim ChgFlg2 As [Boolean]
    Dim ChgFlgLast4 As [Boolean]
    Dim ChgFlg4 As [Boolean]
    Dim ChgFlgLast24 As [Boolean]
    Dim ChgFlg24 As [Boolean]
    Dim ChgFlgLast16 As [Boolean]
    Dim ChgFlg16 As [Boolean]
    Dim ChgFlgLast23 As [Boolean]
    Dim ChgFlg23 As [Boolean]
    Dim ChgFlgLast17 As [Boolean]
    Dim ChgFlg17 As [Boolean]
    Dim ChgFlgLast13 As [Boolean]
    Dim ChgFlg13 As [Boolean]
    Dim ChgFlgLast19 As [Boolean]
    Dim ChgFlg19 As [Boolean]
    Dim ChgFlgLast1 As [Boolean]
    Dim ChgFlg1 As [Boolean]
    Dim ChgFlgLast18 As [Boolean]
    Dim ChgFlg18 As [Boolean]
    Dim ChgFlgLast8 As [Boolean]
    Dim ChgFlg8 As [Boolean]
    Dim ChgFlgLast12 As [Boolean]
    Dim ChgFlg12 As [Boolean]
    Dim ChgFlgLast21 As [Boolean]
    Dim ChgFlg21 As [Boolean]
    Dim ChgFlgLast20 As [Boolean]
    Dim ChgFlg20 As [Boolean]
    Dim ChgFlgLast11 As [Boolean]
    Dim ChgFlg11 As [Boolean]
    Dim ChgFlgLast6 As [Boolean]
    Dim ChgFlg6 As [Boolean]
    Dim ChgFlgLast22 As [Boolean]
    Dim ChgFlg22 As [Boolean]
    Private Const TickDivider As Single = 0.05
    ''' <summary>
    ''' Simulation time taken from the latest SMStep. Entry procedures pass it to RtsStartTimer as
    ''' the start time of a hold or wait timer, so a state entered during RunChangeEvents uses the
    ''' time of the current tick.
    ''' </summary>
    Private CurrentTime As SMSupport.Time
    ''' <summary>
    ''' Pipe-terminated list of the identifiers of states entered or exited during the current
    ''' change-event step. SenseTrigger refuses a transition whose source state is already listed,
    ''' so one input edge cannot move the same state twice. RunChangeEvents empties the list before
    ''' each batch. Appending "id|" and searching for "id|" keeps a search from matching a longer
    ''' entry that merely starts with the id.
    ''' </summary>
    Dim OperatedStates As String = ""
    ''' <summary>
    ''' False until the first SMQueueStep has run the initial steps out of NotIn_F_Observe_TDP.
    ''' </summary>
    Dim SMStarted As Boolean
    ''' <summary>
    ''' Sender of the last message handed to DispatchOne.
    ''' </summary>
    Protected Sender As Object
    ''' <summary>
    ''' Message queue returned by GetQueue and drained by SMQueueStep every tick.
    ''' </summary>
    Private TheQueue As New F_Observe_TDPSMQueue()
    ''' <summary>
    ''' Simulation device core. Each entry procedure calls its EnterState with the state's
    ''' identifier and the state's path below the top state.
    ''' </summary>
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    ''' <summary>
    ''' Pulsed passing inputs for the two directions. RunChangeEvents converts their latched values
    ''' with CBool and looks for rising edges. T59 leads to PASSED_IN_REFERENCE_DIRECTION and T60 to
    ''' PASSED_AGAINST_REFERENCE_DIRECTION from any with-direction leaf that accepts a passing.
    ''' </summary>
    Protected T59in_Passing_In_Reference_Direction As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected T60in_Passing_Against_Reference_Direction As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    ''' <summary>
    ''' Critical-failure input. Its rising edge sends either monitoring state to its technically
    ''' disturbed state, and its falling edge (a rising edge of Not D63) brings it back. Its latched
    ''' value also picks the initial sub-state whenever a TDP branch is entered.
    ''' </summary>
    Protected D63in_Critical_Failure_TDP As SySimFWK.OInputPort(Of Boolean)
    ''' <summary>
    ''' Read with GetLatchedValue when a PASSED state is entered and used as that state's timer
    ''' length. The value is taken only at entry, so a later change leaves a running hold as it is.
    ''' </summary>
    Protected D55in_Con_t_TDP_Delay As SySimFWK.OInputPort(Of Integer)
    ''' <summary>
    ''' String output for the passing status: "undefined" from cOp1_init, or "not passed", "passed"
    ''' or "TDP disturbed" from the entry procedures.
    ''' </summary>
    Protected d53out_Report_TDP_Passing_Status As SySimFWK.OOutputPort(Of String)
    ''' <summary>
    ''' String input holding the EfeS state. RunChangeEvents compares its latched value with
    ''' INITIALISING, FALLBACK_MODE, BOOTING and NO_OPERATING_VOLTAGE. A value that equals none of
    ''' them fires none of the transitions it guards.
    ''' </summary>
    Protected d51out_EST_EfeS_State As SySimFWK.OInputPort(Of String)
    ''' <summary>
    ''' Read only in RtsDefault_OPERATIONAL: True selects the without-direction branch and False the
    ''' with-direction branch.
    ''' </summary>
    Protected D56in_Con_TDP_Without_Direction As SySimFWK.OInputPort(Of Boolean)
    ''' <summary>
    ''' Undefined-pattern pulse. From a NOT_PASSED leaf its rising edge starts the undefined-pattern
    ''' wait. In a PASSED leaf it is ORed with that branch's passing input and restarts the state.
    ''' </summary>
    Protected T62in_Receiving_An_Undefined_Pattern As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    ''' <summary>
    ''' String output for the direction: "reference direction", "against reference direction" or
    ''' "without indicated direction", plus "undefined" from cOp1_init.
    ''' </summary>
    Protected d54out_Report_TDP_Direction As SySimFWK.OOutputPort(Of String)
    ''' <summary>
    ''' Passing pulse for the without-direction branch. Its rising edge leads to PASSED from
    ''' NOT_PASSED_1, from OPERATIONALLY_DISTURBED_1 and from the undefined-pattern wait, and it
    ''' restarts PASSED when already there.
    ''' </summary>
    Protected T61in_Passing_Without_Direction As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    ''' <summary>
    ''' Length of the undefined-pattern wait timer, read when either waiting state is entered.
    ''' </summary>
    Protected D58_Con_t_TDP_Undefined_Delay As SySimFWK.OInputPort(Of Integer)

#End Region

#Region "Main Procedure of F_Observe_TDP"

#Region "Init operator of SySim-component   F_Observe_TDP"

    ''' <summary>
    ''' Entry action of NOT_FAILED. It resets both report outputs to "undefined", so every entry of
    ''' NOT_FAILED clears the previous passing report until a monitoring or disturbed state writes a
    ''' new one. That includes the start, the way out of fallback and a reboot edge.
    ''' </summary>
    Public Sub cOp1_init()

        d53out_Report_TDP_Passing_Status.SetValue("undefined")
        d54out_Report_TDP_Direction.SetValue("undefined")


    End Sub


#End Region

#Region "Generated Run-To-Completion-Step of Statechart   F_Observe_TDP"

    ''' <summary>
    ''' The five shared callbacks are called by SMStep once a timer has elapsed. Each forwards to
    ''' the instance handler of the same name, which stops the timer and moves the state.
    ''' </summary>
    Private Shared Sub RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_CallBack(ByRef pInstance As F_Observe_TDP)
        pInstance.RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1()
    End Sub

    Private Shared Sub RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_CallBack(ByRef pInstance As F_Observe_TDP)
        pInstance.RtsPASSED_IN_REFERENCE_DIRECTION_Timer1()
    End Sub

    Private Shared Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_CallBack(ByRef pInstance As F_Observe_TDP)
        pInstance.RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1()
    End Sub

    Private Shared Sub RtsPASSED_Timer1_CallBack(ByRef pInstance As F_Observe_TDP)
        pInstance.RtsPASSED_Timer1()
    End Sub

    Private Shared Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_CallBack(ByRef pInstance As F_Observe_TDP)
        pInstance.RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1()
    End Sub

    ''' <summary>
    ''' Takes at most one enabled transition and reports in RetValue whether it did. Candidates are
    ''' tested from the innermost leaves outwards to the top level, so when several guards hold at
    ''' once the deepest source wins. Each transition exits its source (with its children), notifies
    ''' the transition, enters its target and returns. Change-guarded transitions fire only when
    ''' ChangeEventsActive is True, which RunChangeEvents passes. The startup loop and the timer
    ''' handlers pass False, so from them only the unguarded initial transition can fire.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)

        ' Set to the identifier of the source state being tested before each SenseTrigger call.
        ' SenseTrigger uses it to skip states already touched in this pass.
        Dim e As String = Nothing

        ' NOT_PASSED to PASSED_IN_REFERENCE_DIRECTION on a rising T59 (flag 6). The NOT_PASSED
        ' branches are tested in the order T59, T60, T62, so if T59 and T60 rise in the same pass
        ' the T59 branch is taken. The T60 edge then finds PASSED_IN_REFERENCE_DIRECTION already
        ' listed in OperatedStates and is not taken in that batch of steps.
        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_NOT_PASSED Then
            e = "10cacade-cf07-4824-a4aa-c89b8ece16f2"
            If SenseTrigger(ChgFlg6, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_NOT_PASSED()
                ' Each transition is reported to the runtime in the order of the calls: exit of
                ' the source, start of the transition with its own identifier, then entry of the
                ' target.
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "468bd74e-a327-4dcb-a3e6-79e79934c601", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsEnter_PASSED_IN_REFERENCE_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' NOT_PASSED to PASSED_AGAINST_REFERENCE_DIRECTION on a rising T60 (flag 7). The target's
        ' entry writes "passed" and "against reference direction" and starts its D55 hold timer.
        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_NOT_PASSED Then
            e = "10cacade-cf07-4824-a4aa-c89b8ece16f2"
            If SenseTrigger(ChgFlg7, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_NOT_PASSED()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "739bc377-6493-45e9-9f53-7a44871b48cf", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsEnter_PASSED_AGAINST_REFERENCE_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' NOT_PASSED to the undefined-pattern wait on a rising T62 (flag 8). The wait writes no
        ' output, so the ports keep "not passed" until a passing edge arrives or the D58 timer
        ' moves on to OPERATIONALLY_DISTURBED.
        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_NOT_PASSED Then
            e = "10cacade-cf07-4824-a4aa-c89b8ece16f2"
            If SenseTrigger(ChgFlg8, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_NOT_PASSED()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "68c9160a-fdbf-499f-8e44-bae919597b84", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsEnter_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN()
                RetValue = True
                Exit Sub
            End If
        End If

        ' A T59 edge during the against-direction hold switches straight to the in-direction
        ' report (flag 9). The exit stops the running D55 timer and the entry starts a fresh one.
        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_AGAINST_REFERENCE_DIRECTION Then
            e = "eb843585-7e44-4f13-9c98-ffb8f8ce47ce"
            If SenseTrigger(ChgFlg9, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_PASSED_AGAINST_REFERENCE_DIRECTION()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "4a0aa56b-ec55-4897-807b-b8a7e7e57e4b", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsEnter_PASSED_IN_REFERENCE_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Self-transition on a rising T60 or T62 (flag 10). Exiting stops the timer and
        ' re-entering restarts it with the current D55, so with D55 = 5 a new pulse 3 units into
        ' the hold keeps "passed" for 5 more units instead of 2. It cannot fire in the same batch
        ' that entered this state, because the entry lists the state in OperatedStates.
        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_AGAINST_REFERENCE_DIRECTION Then
            e = "eb843585-7e44-4f13-9c98-ffb8f8ce47ce"
            If SenseTrigger(ChgFlg10, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_PASSED_AGAINST_REFERENCE_DIRECTION()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "b071a736-ed62-4809-8e50-686ee88bb081", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsEnter_PASSED_AGAINST_REFERENCE_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' The same restart for the in-direction hold, triggered by a rising T59 or T62 (flag 11).
        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_IN_REFERENCE_DIRECTION Then
            e = "235d2a41-e902-43cc-aa0a-66f4bede699d"
            If SenseTrigger(ChgFlg11, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_PASSED_IN_REFERENCE_DIRECTION()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "36dcea7c-ef40-445e-bde6-585eb7dc32c7", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsEnter_PASSED_IN_REFERENCE_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Direction reversal: a rising T60 during the in-direction hold switches to the
        ' against-direction report (flag 12).
        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_IN_REFERENCE_DIRECTION Then
            e = "235d2a41-e902-43cc-aa0a-66f4bede699d"
            If SenseTrigger(ChgFlg12, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_PASSED_IN_REFERENCE_DIRECTION()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "a2370c80-5610-4c59-9546-23daec1e2a9f", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsEnter_PASSED_AGAINST_REFERENCE_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' OPERATIONALLY_DISTURBED writes "TDP disturbed" and runs no timer, so it is left only by
        ' a new passing pulse or by a parent transition. A rising T59 here (flag 13) leads to the
        ' in-direction report.
        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_OPERATIONALLY_DISTURBED Then
            e = "2a4e6166-be63-4c01-a523-d6f818e48bb5"
            If SenseTrigger(ChgFlg13, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_OPERATIONALLY_DISTURBED()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "815df726-fcfa-450c-8e72-012a058398ef", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsEnter_PASSED_IN_REFERENCE_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' T60 counterpart of the previous branch (flag 14), leading to the against-direction
        ' report.
        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_OPERATIONALLY_DISTURBED Then
            e = "2a4e6166-be63-4c01-a523-d6f818e48bb5"
            If SenseTrigger(ChgFlg14, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_OPERATIONALLY_DISTURBED()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "6e12ae5c-37cb-4baf-8f67-ede42e0fdadb", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsEnter_PASSED_AGAINST_REFERENCE_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' A passing pulse during the undefined-pattern wait cancels it. A rising T59 (flag 15)
        ' exits the wait, which stops the D58 timer, before the in-direction report is entered.
        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN Then
            e = "ac6d9fb6-5e3f-4146-b541-07a7d3cbd42f"
            If SenseTrigger(ChgFlg15, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "c9275e14-7a08-4936-8fef-2f550c7e6df2", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsEnter_PASSED_IN_REFERENCE_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' T60 counterpart of the previous branch (flag 16), leading to the against-direction
        ' report.
        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN Then
            e = "ac6d9fb6-5e3f-4146-b541-07a7d3cbd42f"
            If SenseTrigger(ChgFlg16, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "19fbf0d5-4681-4099-aab9-2fb4eb707611", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsEnter_PASSED_AGAINST_REFERENCE_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Without-direction branch: NOT_PASSED_1 to PASSED on a rising T61 (flag 19). It is tested
        ' before the T62 branch below, so T61 wins when both rise together.
        If RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_NOT_PASSED_1 Then
            e = "2073ad47-14ec-4115-a821-001eb8106c95"
            If SenseTrigger(ChgFlg19, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_NOT_PASSED_1()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "cde1db72-1f3c-4ce1-964f-19608db10075", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsEnter_PASSED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' NOT_PASSED_1 to the undefined-pattern wait on a rising T62 (flag 20). Like its
        ' with-direction twin, the wait writes no output.
        If RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_NOT_PASSED_1 Then
            e = "2073ad47-14ec-4115-a821-001eb8106c95"
            If SenseTrigger(ChgFlg20, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_NOT_PASSED_1()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "425e855c-d95b-4a56-b6f7-5c574986e6bb", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsEnter_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Self-transition that restarts PASSED and its D55 timer on a rising T61 or T62 (flag 21).
        ' It is blocked in the batch that first entered PASSED, for the same OperatedStates reason
        ' as the with-direction restarts.
        If RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_PASSED Then
            e = "0584dda3-8a6a-48c1-8671-aafe2a6442a5"
            If SenseTrigger(ChgFlg21, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_PASSED()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "e0d52952-473e-4527-9b5d-2c5928f4cb4f", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsEnter_PASSED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' OPERATIONALLY_DISTURBED_1 is left by a rising T61 (flag 22), into PASSED, or by a parent
        ' transition.
        If RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_OPERATIONALLY_DISTURBED_1 Then
            e = "0fc9eded-b651-43af-aaef-f8bd7229f851"
            If SenseTrigger(ChgFlg22, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_OPERATIONALLY_DISTURBED_1()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "b30d78cf-061d-48ae-b18f-1c10f53c3eb0", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsEnter_PASSED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' A rising T61 during the without-direction wait (flag 23) stops the D58 timer through the
        ' exit and enters PASSED.
        If RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1 Then
            e = "4deee377-f678-4cd9-b948-51b232572151"
            If SenseTrigger(ChgFlg23, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "11279e11-829a-48c8-9be5-c354e188c7de", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsEnter_PASSED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Critical failure at the middle level (flag 5). Exiting MONITORING_TDP_WITH_DIRECTION
        ' also exits whichever leaf is active and stops its timer, and TECHNICALLY_DISTURBED then
        ' writes "TDP disturbed". Leaves are tested first, so a passing edge in the same pass
        ' moves the leaf on the first call and this branch fires on the next. Its source is the
        ' parent, whose identifier the leaf move does not record.
        If RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_MONITORING_TDP_WITH_DIRECTION Then
            e = "62a36bea-2467-42e3-8cfa-2a2bb1424dd2"
            If SenseTrigger(ChgFlg5, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_MONITORING_TDP_WITH_DIRECTION()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "e62d8036-00ae-4bcb-b4fc-59ab2383aab3", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsEnter_TECHNICALLY_DISTURBED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Recovery when the critical-failure input falls (flag 17 marks Not D63 rising).
        ' Monitoring is re-entered through its default, which lands in NOT_PASSED rather than the
        ' leaf that was active before the failure.
        If RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_TECHNICALLY_DISTURBED Then
            e = "c8770374-80ed-4464-a71f-2a7131ec5243"
            If SenseTrigger(ChgFlg17, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_TECHNICALLY_DISTURBED()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "39e9a4c2-8f79-4579-8dca-c39177a4cad0", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsDefault_MONITORING_TDP_WITH_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Without-direction counterpart of the critical-failure branch (flag 18). It exits the
        ' active leaf and its timer and writes the disturbed report.
        If RtsCurrent_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_MONITORING_TDP_WITHOUT_DIRECTION Then
            e = "e9163422-b8ec-4a03-aef0-2cba3a2727ec"
            If SenseTrigger(ChgFlg18, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_MONITORING_TDP_WITHOUT_DIRECTION()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "a7121d50-d796-4ace-9ace-d09ace8893c3", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsEnter_TECHNICALLY_DISTURBED_1()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Without-direction recovery on a falling critical-failure input (flag 24), back through
        ' the default into NOT_PASSED_1.
        If RtsCurrent_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_TECHNICALLY_DISTURBED_1 Then
            e = "85f34ceb-5ca7-4206-8103-c2bc0909d71c"
            If SenseTrigger(ChgFlg24, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_TECHNICALLY_DISTURBED_1()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "d0874e6e-3929-416d-b359-a210489f3b30", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsDefault_MONITORING_TDP_WITHOUT_DIRECTION()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Leaves the boot wait when the EfeS state changes to INITIALISING (flag 3).
        ' RtsDefault_OPERATIONAL then picks the branch from D56 and the sub-state from D63, all
        ' within this one call. Example: with D56 False and D63 False it ends in NOT_PASSED, and
        ' "not passed" and "without indicated direction" replace "undefined".
        If RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_WAITING_FOR_FINISHED_BOOTING Then
            e = "fb9d53a7-5d24-4b1a-bd93-16d037277ccb"
            If SenseTrigger(ChgFlg3, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_WAITING_FOR_FINISHED_BOOTING()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "55ca2e4a-f546-4ea9-b811-00af8a5f8085", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsDefault_OPERATIONAL()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Reboot from OPERATIONAL when the EfeS state changes to BOOTING or NO_OPERATING_VOLTAGE
        ' (flag 4). It exits all of NOT_FAILED, stopping any leaf timer, and re-enters it through
        ' the default. cOp1_init therefore resets both outputs to "undefined" and the machine
        ' waits for INITIALISING again. While in WAITING_FOR_FINISHED_BOOTING this branch does not
        ' apply.
        If RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_OPERATIONAL Then
            e = "f1d3afc2-8623-40c3-88fb-f51c43f520c9"
            If SenseTrigger(ChgFlg4, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_NOT_FAILED()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "e1883805-519c-4449-ab4c-a620e882d6f8", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsDefault_NOT_FAILED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Out of fallback when the EfeS state changes to BOOTING (flag 1), into NOT_FAILED and its
        ' boot wait. A change to NO_OPERATING_VOLTAGE alone does not leave FALLBACK_MODE.
        If RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_FALLBACK_MODE Then
            e = "f18bcd10-d830-46f7-b5d1-0014eb1175ec"
            If SenseTrigger(ChgFlg1, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_FALLBACK_MODE()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "60576385-2037-4ddf-8fe1-b594d67c15aa", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsDefault_NOT_FAILED()
                RetValue = True
                Exit Sub
            End If
        End If

        ' Initial transition, taken without any trigger while the top field is still NotIn, which
        ' after SMGInitialize is the first run. The enter and exit notifications for one
        ' identifier report passing through the initial node before the transition into NOT_FAILED
        ' is reported.
        If RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_NotIn_F_Observe_TDP Then
            e = "56bc7724-b690-4373-ba9d-bc4d9bc77522"
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "56bc7724-b690-4373-ba9d-bc4d9bc77522", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "56bc7724-b690-4373-ba9d-bc4d9bc77522", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "5e2ff8f9-2d0c-4540-a514-7fd6c2bbb119", 0, SimSupport.SimPrimitives.NullString)
            RtsDefault_NOT_FAILED()
            RetValue = True
            Exit Sub
        End If

        ' Into fallback when the EfeS state changes to FALLBACK_MODE (flag 2), from any depth of
        ' NOT_FAILED; the exit stops any running leaf timer. FALLBACK_MODE writes no outputs, so
        ' the ports keep whatever the last active state wrote. It is tested last, so it yields to
        ' any inner transition enabled in the same call, and a later call of the batch can then
        ' take it.
        If RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_NOT_FAILED Then
            e = "88fe5301-51df-422c-b814-b059d1dc20ca"
            If SenseTrigger(ChgFlg2, ChangeEventsActive, e) Then
                'Exit Source State
                RtsExit_NOT_FAILED()
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "42f33507-9e38-4d34-8b55-d15b524ff825", 0, SimSupport.SimPrimitives.NullString)
                'Enter the target state
                RtsEnter_FALLBACK_MODE()
                RetValue = True
                Exit Sub
            End If
        End If

        ' No transition was enabled; callers that loop on RetValue stop here.
        RetValue = False


    End Sub


#End Region

#End Region

#Region "Step Procedures"


#End Region

#Region "State Managers"


#Region "State Manager of Statechart   F_Observe_TDP"


    ''' <summary>
    ''' Prepares the instance before the first SMQueueStep. It registers the model and the component
    ''' with the simulation runtime, passing the three callbacks for events and attributes. It then
    ''' creates the semaphore and the five timers and sets every state field to NotIn. SMStep steps
    ''' these timers, so this has to run first.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)

        SimSupport.SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimSupport.SimPrimitives.SimInitialize()
        CurrentTime = New SMSupport.Time()
        ' The runtime is given the shared callbacks for event injection and attribute reads and
        ' writes for this instance.
        SimSupport.SimPrimitives.RtsNotifySynchronous(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterComponent, "7da79c47-6c63-439d-b334-ff2deca97f99", 0, SimSupport.SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
        ' The timers are created and the state fields reset while the semaphore is held.
        SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
        SMSupport.RtsBase.RtsLock(RtsBusy)
        SMSupport.RtsBase.RtsCreateTimer(RtsAttPASSED_AGAINST_REFERENCE_DIRECTION_Timer1)
        SMSupport.RtsBase.RtsCreateTimer(RtsAttPASSED_IN_REFERENCE_DIRECTION_Timer1)
        SMSupport.RtsBase.RtsCreateTimer(RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1)
        SMSupport.RtsBase.RtsCreateTimer(RtsAttPASSED_Timer1)
        SMSupport.RtsBase.RtsCreateTimer(RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1)
        ' The explicit NotIn values are needed. An unassigned enum field is 0, which is
        ' FALLBACK_MODE at the top level and a real sub-state at every other level. The first
        ' run-to-completion step enters NOT_FAILED only when the top field is NotIn.
        RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_NotIn_F_Observe_TDP
        RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_NotIn_NOT_FAILED
        RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_NotIn_OPERATIONAL
        RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_NotIn_TDP_WITH_DIRECTION
        RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_NotIn_MONITORING_TDP_WITH_DIRECTION
        RtsCurrent_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_NotIn_TDP_WITHOUT_DIRECTION
        RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_NotIn_MONITORING_TDP_WITHOUT_DIRECTION
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Unregisters the instance from the simulation runtime; it does not stop timers or change any
    ''' state field.
    ''' </summary>
    Public Sub SMGTerminate()
        SimSupport.SimPrimitives.RtsUnregister(Me)
    End Sub

    ''' <summary>
    ''' Entry procedures share one pattern. They record the state in OperatedStates, so no
    ''' change-guarded transition can leave it again in this pass, and notify the runtime and the
    ''' device core. They then set the parent level's field and run any entry actions. FALLBACK_MODE
    ''' has no entry action.
    ''' </summary>
    Private Sub RtsEnter_FALLBACK_MODE()

        If Not OperatedStates.Contains("f18bcd10-d830-46f7-b5d1-0014eb1175ec|") Then OperatedStates &= "f18bcd10-d830-46f7-b5d1-0014eb1175ec|"

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "f18bcd10-d830-46f7-b5d1-0014eb1175ec", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("f18bcd10-d830-46f7-b5d1-0014eb1175ec", "FALLBACK_MODE")
        RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_FALLBACK_MODE
    End Sub

    ''' <summary>
    ''' Entering NOT_FAILED runs cOp1_init after the field is set. RtsDefault_NOT_FAILED, its only
    ''' caller, enters WAITING_FOR_FINISHED_BOOTING straight afterwards.
    ''' </summary>
    Private Sub RtsEnter_NOT_FAILED()

        If Not OperatedStates.Contains("88fe5301-51df-422c-b814-b059d1dc20ca|") Then OperatedStates &= "88fe5301-51df-422c-b814-b059d1dc20ca|"

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "88fe5301-51df-422c-b814-b059d1dc20ca", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("88fe5301-51df-422c-b814-b059d1dc20ca", "NOT_FAILED")
        RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_NOT_FAILED
        cOp1_init()


    End Sub

    ''' <summary>
    ''' Boot wait: no outputs or timers. It is left by the INITIALISING edge or by a parent
    ''' transition.
    ''' </summary>
    Private Sub RtsEnter_WAITING_FOR_FINISHED_BOOTING()

        If Not OperatedStates.Contains("fb9d53a7-5d24-4b1a-bd93-16d037277ccb|") Then OperatedStates &= "fb9d53a7-5d24-4b1a-bd93-16d037277ccb|"

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "fb9d53a7-5d24-4b1a-bd93-16d037277ccb", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("fb9d53a7-5d24-4b1a-bd93-16d037277ccb", "NOT_FAILED::WAITING_FOR_FINISHED_BOOTING")
        RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_WAITING_FOR_FINISHED_BOOTING
    End Sub

    ''' <summary>
    ''' Sets only the NOT_FAILED level; RtsDefault_OPERATIONAL chooses and enters the branch below.
    ''' </summary>
    Private Sub RtsEnter_OPERATIONAL()

        If Not OperatedStates.Contains("f1d3afc2-8623-40c3-88fb-f51c43f520c9|") Then OperatedStates &= "f1d3afc2-8623-40c3-88fb-f51c43f520c9|"

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "f1d3afc2-8623-40c3-88fb-f51c43f520c9", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("f1d3afc2-8623-40c3-88fb-f51c43f520c9", "NOT_FAILED::OPERATIONAL")
        RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_OPERATIONAL
    End Sub

    ''' <summary>
    ''' Branch entry without actions. RtsDefault_TDP_WITH_DIRECTION then enters its child according
    ''' to the latched D63 value.
    ''' </summary>
    Private Sub RtsEnter_TDP_WITH_DIRECTION()

        If Not OperatedStates.Contains("f33f8113-700d-4491-a42d-0c22dd695f2d|") Then OperatedStates &= "f33f8113-700d-4491-a42d-0c22dd695f2d|"

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "f33f8113-700d-4491-a42d-0c22dd695f2d", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("f33f8113-700d-4491-a42d-0c22dd695f2d", "NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION")
        RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITH_DIRECTION
    End Sub

    ''' <summary>
    ''' Without-direction branch entry, also without actions; RtsDefault_TDP_WITHOUT_DIRECTION picks
    ''' its child.
    ''' </summary>
    Private Sub RtsEnter_TDP_WITHOUT_DIRECTION()

        If Not OperatedStates.Contains("1ad52385-95bc-4dd0-955c-f10a30454e32|") Then OperatedStates &= "1ad52385-95bc-4dd0-955c-f10a30454e32|"

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "1ad52385-95bc-4dd0-955c-f10a30454e32", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("1ad52385-95bc-4dd0-955c-f10a30454e32", "NOT_FAILED::OPERATIONAL::TDP_WITHOUT_DIRECTION")
        RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITHOUT_DIRECTION
    End Sub

    ''' <summary>
    ''' Monitoring entry. The leaf below is entered afterwards by
    ''' RtsDefault_MONITORING_TDP_WITH_DIRECTION or directly by a transition that targets a leaf.
    ''' </summary>
    Private Sub RtsEnter_MONITORING_TDP_WITH_DIRECTION()

        If Not OperatedStates.Contains("62a36bea-2467-42e3-8cfa-2a2bb1424dd2|") Then OperatedStates &= "62a36bea-2467-42e3-8cfa-2a2bb1424dd2|"

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "62a36bea-2467-42e3-8cfa-2a2bb1424dd2", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("62a36bea-2467-42e3-8cfa-2a2bb1424dd2", "NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION::MONITORING_TDP_WITH_DIRECTION")
        RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_MONITORING_TDP_WITH_DIRECTION
    End Sub

    ''' <summary>
    ''' Writes "TDP disturbed" and "without indicated direction". No timer runs here, so the state
    ''' holds until the critical-failure input falls or a parent transition exits it.
    ''' </summary>
    Private Sub RtsEnter_TECHNICALLY_DISTURBED()

        If Not OperatedStates.Contains("c8770374-80ed-4464-a71f-2a7131ec5243|") Then OperatedStates &= "c8770374-80ed-4464-a71f-2a7131ec5243|"

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "c8770374-80ed-4464-a71f-2a7131ec5243", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("c8770374-80ed-4464-a71f-2a7131ec5243", "NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION::TECHNICALLY_DISTURBED")
        RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_TECHNICALLY_DISTURBED
        d53out_Report_TDP_Passing_Status.SetValue("TDP disturbed")
        d54out_Report_TDP_Direction.SetValue("without indicated direction")
    End Sub

    ''' <summary>
    ''' Idle report of the with-direction branch. It is entered as the default leaf and whenever a
    ''' PASSED hold timer expires.
    ''' </summary>
    Private Sub RtsEnter_NOT_PASSED()

        If Not OperatedStates.Contains("10cacade-cf07-4824-a4aa-c89b8ece16f2|") Then OperatedStates &= "10cacade-cf07-4824-a4aa-c89b8ece16f2|"

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "10cacade-cf07-4824-a4aa-c89b8ece16f2", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("10cacade-cf07-4824-a4aa-c89b8ece16f2", "NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION::MONITORING_TDP_WITH_DIRECTION::NOT_PASSED")
        RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_NOT_PASSED
        d53out_Report_TDP_Passing_Status.SetValue("not passed")
        d54out_Report_TDP_Direction.SetValue("without indicated direction")
    End Sub

    ''' <summary>
    ''' Shows the against-direction passing and starts its hold timer with the D55 value latched
    ''' now. When the timer elapses, the handler returns the leaf to NOT_PASSED.
    ''' </summary>
    Private Sub RtsEnter_PASSED_AGAINST_REFERENCE_DIRECTION()

        If Not OperatedStates.Contains("eb843585-7e44-4f13-9c98-ffb8f8ce47ce|") Then OperatedStates &= "eb843585-7e44-4f13-9c98-ffb8f8ce47ce|"

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "eb843585-7e44-4f13-9c98-ffb8f8ce47ce", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("eb843585-7e44-4f13-9c98-ffb8f8ce47ce", "NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION::MONITORING_TDP_WITH_DIRECTION::PASSED_AGAINST_REFERENCE_DIRECTION")
        RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_AGAINST_REFERENCE_DIRECTION
        d53out_Report_TDP_Passing_Status.SetValue("passed")
        d54out_Report_TDP_Direction.SetValue("against reference direction")
        SMSupport.RtsBase.RtsStartTimer(RtsAttPASSED_AGAINST_REFERENCE_DIRECTION_Timer1, D55in_Con_t_TDP_Delay.GetLatchedValue(), CurrentTime)
    End Sub

    ''' <summary>
    ''' In-direction counterpart: "reference direction" and its own D55 hold timer, which also
    ''' returns to NOT_PASSED on expiry.
    ''' </summary>
    Private Sub RtsEnter_PASSED_IN_REFERENCE_DIRECTION()

        If Not OperatedStates.Contains("235d2a41-e902-43cc-aa0a-66f4bede699d|") Then OperatedStates &= "235d2a41-e902-43cc-aa0a-66f4bede699d|"

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "235d2a41-e902-43cc-aa0a-66f4bede699d", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("235d2a41-e902-43cc-aa0a-66f4bede699d", "NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION::MONITORING_TDP_WITH_DIRECTION::PASSED_IN_REFERENCE_DIRECTION")
        RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_IN_REFERENCE_DIRECTION
        d53out_Report_TDP_Passing_Status.SetValue("passed")
        d54out_Report_TDP_Direction.SetValue("reference direction")
        SMSupport.RtsBase.RtsStartTimer(RtsAttPASSED_IN_REFERENCE_DIRECTION_Timer1, D55in_Con_t_TDP_Delay.GetLatchedValue(), CurrentTime)
    End Sub

    ''' <summary>
    ''' Entered when the undefined-pattern wait times out. It writes "TDP disturbed" and starts no
    ''' timer.
    ''' </summary>
    Private Sub RtsEnter_OPERATIONALLY_DISTURBED()

        If Not OperatedStates.Contains("2a4e6166-be63-4c01-a523-d6f818e48bb5|") Then OperatedStates &= "2a4e6166-be63-4c01-a523-d6f818e48bb5|"

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "2a4e6166-be63-4c01-a523-d6f818e48bb5", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("2a4e6166-be63-4c01-a523-d6f818e48bb5", "NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION::MONITORING_TDP_WITH_DIRECTION::OPERATIONALLY_DISTURBED")
        RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_OPERATIONALLY_DISTURBED
        d53out_Report_TDP_Passing_Status.SetValue("TDP disturbed")
        d54out_Report_TDP_Direction.SetValue("without indicated direction")
    End Sub

    ''' <summary>
    ''' Starts the D58 wait without touching the outputs, so they keep the values written by
    ''' NOT_PASSED. If no passing edge arrives before the timer elapses, the handler moves to
    ''' OPERATIONALLY_DISTURBED.
    ''' </summary>
    Private Sub RtsEnter_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN()

        If Not OperatedStates.Contains("ac6d9fb6-5e3f-4146-b541-07a7d3cbd42f|") Then OperatedStates &= "ac6d9fb6-5e3f-4146-b541-07a7d3cbd42f|"

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "ac6d9fb6-5e3f-4146-b541-07a7d3cbd42f", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("ac6d9fb6-5e3f-4146-b541-07a7d3cbd42f", "NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION::MONITORING_TDP_WITH_DIRECTION::WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN")
        RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN
        SMSupport.RtsBase.RtsStartTimer(RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1, D58_Con_t_TDP_Undefined_Delay.GetLatchedValue(), CurrentTime)
    End Sub

    ''' <summary>
    ''' Without-direction monitoring entry; the leaf is entered afterwards by its default procedure
    ''' or by the transition's target.
    ''' </summary>
    Private Sub RtsEnter_MONITORING_TDP_WITHOUT_DIRECTION()

        If Not OperatedStates.Contains("e9163422-b8ec-4a03-aef0-2cba3a2727ec|") Then OperatedStates &= "e9163422-b8ec-4a03-aef0-2cba3a2727ec|"

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "e9163422-b8ec-4a03-aef0-2cba3a2727ec", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("e9163422-b8ec-4a03-aef0-2cba3a2727ec", "NOT_FAILED::OPERATIONAL::TDP_WITHOUT_DIRECTION::MONITORING_TDP_WITHOUT_DIRECTION")
        RtsCurrent_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_MONITORING_TDP_WITHOUT_DIRECTION
    End Sub

    ''' <summary>
    ''' Writes the same disturbed report as its with-direction twin and likewise holds until the
    ''' failure input falls.
    ''' </summary>
    Private Sub RtsEnter_TECHNICALLY_DISTURBED_1()

        If Not OperatedStates.Contains("85f34ceb-5ca7-4206-8103-c2bc0909d71c|") Then OperatedStates &= "85f34ceb-5ca7-4206-8103-c2bc0909d71c|"

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "85f34ceb-5ca7-4206-8103-c2bc0909d71c", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("85f34ceb-5ca7-4206-8103-c2bc0909d71c", "NOT_FAILED::OPERATIONAL::TDP_WITHOUT_DIRECTION::TECHNICALLY_DISTURBED")
        RtsCurrent_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_TECHNICALLY_DISTURBED_1
        d53out_Report_TDP_Passing_Status.SetValue("TDP disturbed")
        d54out_Report_TDP_Direction.SetValue("without indicated direction")
    End Sub

    ''' <summary>
    ''' Idle report of the without-direction branch, entered as the default leaf and when the PASSED
    ''' hold expires.
    ''' </summary>
    Private Sub RtsEnter_NOT_PASSED_1()

        If Not OperatedStates.Contains("2073ad47-14ec-4115-a821-001eb8106c95|") Then OperatedStates &= "2073ad47-14ec-4115-a821-001eb8106c95|"

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "2073ad47-14ec-4115-a821-001eb8106c95", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("2073ad47-14ec-4115-a821-001eb8106c95", "NOT_FAILED::OPERATIONAL::TDP_WITHOUT_DIRECTION::MONITORING_TDP_WITHOUT_DIRECTION::NOT_PASSED")
        RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_NOT_PASSED_1
        d53out_Report_TDP_Passing_Status.SetValue("not passed")
        d54out_Report_TDP_Direction.SetValue("without indicated direction")
    End Sub

    ''' <summary>
    ''' The direction here is always "without indicated direction". The D55 hold timer returns the
    ''' leaf to NOT_PASSED_1 when it elapses.
    ''' </summary>
    Private Sub RtsEnter_PASSED()

        If Not OperatedStates.Contains("0584dda3-8a6a-48c1-8671-aafe2a6442a5|") Then OperatedStates &= "0584dda3-8a6a-48c1-8671-aafe2a6442a5|"

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "0584dda3-8a6a-48c1-8671-aafe2a6442a5", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("0584dda3-8a6a-48c1-8671-aafe2a6442a5", "NOT_FAILED::OPERATIONAL::TDP_WITHOUT_DIRECTION::MONITORING_TDP_WITHOUT_DIRECTION::PASSED")
        RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_PASSED
        d53out_Report_TDP_Passing_Status.SetValue("passed")
        d54out_Report_TDP_Direction.SetValue("without indicated direction")
        SMSupport.RtsBase.RtsStartTimer(RtsAttPASSED_Timer1, D55in_Con_t_TDP_Delay.GetLatchedValue(), CurrentTime)
    End Sub

    ''' <summary>
    ''' Entered when the without-direction wait times out; it writes the disturbed report and starts
    ''' no timer.
    ''' </summary>
    Private Sub RtsEnter_OPERATIONALLY_DISTURBED_1()

        If Not OperatedStates.Contains("0fc9eded-b651-43af-aaef-f8bd7229f851|") Then OperatedStates &= "0fc9eded-b651-43af-aaef-f8bd7229f851|"

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "0fc9eded-b651-43af-aaef-f8bd7229f851", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("0fc9eded-b651-43af-aaef-f8bd7229f851", "NOT_FAILED::OPERATIONAL::TDP_WITHOUT_DIRECTION::MONITORING_TDP_WITHOUT_DIRECTION::OPERATIONALLY_DISTURBED")
        RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_OPERATIONALLY_DISTURBED_1
        d53out_Report_TDP_Passing_Status.SetValue("TDP disturbed")
        d54out_Report_TDP_Direction.SetValue("without indicated direction")
    End Sub

    ''' <summary>
    ''' Starts the D58 wait and leaves the outputs as NOT_PASSED_1 wrote them; on expiry the handler
    ''' enters OPERATIONALLY_DISTURBED_1.
    ''' </summary>
    Private Sub RtsEnter_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1()

        If Not OperatedStates.Contains("4deee377-f678-4cd9-b948-51b232572151|") Then OperatedStates &= "4deee377-f678-4cd9-b948-51b232572151|"

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "4deee377-f678-4cd9-b948-51b232572151", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("4deee377-f678-4cd9-b948-51b232572151", "NOT_FAILED::OPERATIONAL::TDP_WITHOUT_DIRECTION::MONITORING_TDP_WITHOUT_DIRECTION::WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN")
        RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1
        SMSupport.RtsBase.RtsStartTimer(RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1, D58_Con_t_TDP_Undefined_Delay.GetLatchedValue(), CurrentTime)
    End Sub

    ''' <summary>
    ''' Exit procedures act only if their state is the active one at that level, so a caller may
    ''' invoke them without checking first. Each notifies the exit and then lets its RtsExitSSOf_*
    ''' procedure record the state and exit any active child.
    ''' </summary>
    Private Sub RtsExit_FALLBACK_MODE()

        If RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_FALLBACK_MODE Then
            'Exiting state F_Observe_TDP::FALLBACK_MODE
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "f18bcd10-d830-46f7-b5d1-0014eb1175ec", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_FALLBACK_MODE()
        End If

    End Sub

    ''' <summary>
    ''' Exiting NOT_FAILED tears down the whole active chain below it through
    ''' RtsExitSSOf_NOT_FAILED. The top field keeps NOT_FAILED until the target's entry overwrites
    ''' it.
    ''' </summary>
    Private Sub RtsExit_NOT_FAILED()

        If RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_NOT_FAILED Then
            'Exiting state F_Observe_TDP::NOT_FAILED
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "88fe5301-51df-422c-b814-b059d1dc20ca", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_NOT_FAILED()
        End If

    End Sub

    Private Sub RtsExit_WAITING_FOR_FINISHED_BOOTING()

        If RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_WAITING_FOR_FINISHED_BOOTING Then
            'Exiting state F_Observe_TDP::NOT_FAILED::WAITING_FOR_FINISHED_BOOTING
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "fb9d53a7-5d24-4b1a-bd93-16d037277ccb", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_WAITING_FOR_FINISHED_BOOTING()
        End If

    End Sub

    Private Sub RtsExit_OPERATIONAL()

        If RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_OPERATIONAL Then
            'Exiting state F_Observe_TDP::NOT_FAILED::OPERATIONAL
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "f1d3afc2-8623-40c3-88fb-f51c43f520c9", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_OPERATIONAL()
        End If

    End Sub

    Private Sub RtsExit_TDP_WITH_DIRECTION()

        If RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITH_DIRECTION Then
            'Exiting state F_Observe_TDP::NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "f33f8113-700d-4491-a42d-0c22dd695f2d", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_TDP_WITH_DIRECTION()
        End If

    End Sub

    Private Sub RtsExit_TDP_WITHOUT_DIRECTION()

        If RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITHOUT_DIRECTION Then
            'Exiting state F_Observe_TDP::NOT_FAILED::OPERATIONAL::TDP_WITHOUT_DIRECTION
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "1ad52385-95bc-4dd0-955c-f10a30454e32", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_TDP_WITHOUT_DIRECTION()
        End If

    End Sub

    Private Sub RtsExit_MONITORING_TDP_WITH_DIRECTION()

        If RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_MONITORING_TDP_WITH_DIRECTION Then
            'Exiting state F_Observe_TDP::NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION::MONITORING_TDP_WITH_DIRECTION
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "62a36bea-2467-42e3-8cfa-2a2bb1424dd2", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_MONITORING_TDP_WITH_DIRECTION()
        End If

    End Sub

    Private Sub RtsExit_TECHNICALLY_DISTURBED()

        If RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_TECHNICALLY_DISTURBED Then
            'Exiting state F_Observe_TDP::NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION::TECHNICALLY_DISTURBED
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "c8770374-80ed-4464-a71f-2a7131ec5243", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_TECHNICALLY_DISTURBED()
        End If

    End Sub

    Private Sub RtsExit_NOT_PASSED()

        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_NOT_PASSED Then
            'Exiting state F_Observe_TDP::NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION::MONITORING_TDP_WITH_DIRECTION::NOT_PASSED
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "10cacade-cf07-4824-a4aa-c89b8ece16f2", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_NOT_PASSED()
        End If

    End Sub

    Private Sub RtsExit_PASSED_AGAINST_REFERENCE_DIRECTION()

        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_AGAINST_REFERENCE_DIRECTION Then
            'Exiting state F_Observe_TDP::NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION::MONITORING_TDP_WITH_DIRECTION::PASSED_AGAINST_REFERENCE_DIRECTION
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "eb843585-7e44-4f13-9c98-ffb8f8ce47ce", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_PASSED_AGAINST_REFERENCE_DIRECTION()
            ' The hold timer is stopped on every exit, whether to another leaf or through a
            ' parent, so a re-entry always starts from a fresh D55 delay.
            SMSupport.RtsBase.RtsStopTimer(RtsAttPASSED_AGAINST_REFERENCE_DIRECTION_Timer1)
        End If

    End Sub

    Private Sub RtsExit_PASSED_IN_REFERENCE_DIRECTION()

        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_IN_REFERENCE_DIRECTION Then
            'Exiting state F_Observe_TDP::NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION::MONITORING_TDP_WITH_DIRECTION::PASSED_IN_REFERENCE_DIRECTION
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "235d2a41-e902-43cc-aa0a-66f4bede699d", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_PASSED_IN_REFERENCE_DIRECTION()
            ' Same for the in-direction hold timer.
            SMSupport.RtsBase.RtsStopTimer(RtsAttPASSED_IN_REFERENCE_DIRECTION_Timer1)
        End If

    End Sub

    Private Sub RtsExit_OPERATIONALLY_DISTURBED()

        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_OPERATIONALLY_DISTURBED Then
            'Exiting state F_Observe_TDP::NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION::MONITORING_TDP_WITH_DIRECTION::OPERATIONALLY_DISTURBED
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "2a4e6166-be63-4c01-a523-d6f818e48bb5", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_OPERATIONALLY_DISTURBED()
        End If

    End Sub

    Private Sub RtsExit_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN()

        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN Then
            'Exiting state F_Observe_TDP::NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION::MONITORING_TDP_WITH_DIRECTION::WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "ac6d9fb6-5e3f-4146-b541-07a7d3cbd42f", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN()
            ' The D58 wait is cancelled on every exit, whether to a passed state or through a
            ' parent.
            SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1)
        End If

    End Sub

    Private Sub RtsExit_MONITORING_TDP_WITHOUT_DIRECTION()

        If RtsCurrent_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_MONITORING_TDP_WITHOUT_DIRECTION Then
            'Exiting state F_Observe_TDP::NOT_FAILED::OPERATIONAL::TDP_WITHOUT_DIRECTION::MONITORING_TDP_WITHOUT_DIRECTION
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "e9163422-b8ec-4a03-aef0-2cba3a2727ec", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_MONITORING_TDP_WITHOUT_DIRECTION()
        End If

    End Sub

    Private Sub RtsExit_TECHNICALLY_DISTURBED_1()

        If RtsCurrent_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_TECHNICALLY_DISTURBED_1 Then
            'Exiting state F_Observe_TDP::NOT_FAILED::OPERATIONAL::TDP_WITHOUT_DIRECTION::TECHNICALLY_DISTURBED
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "85f34ceb-5ca7-4206-8103-c2bc0909d71c", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_TECHNICALLY_DISTURBED_1()
        End If

    End Sub

    Private Sub RtsExit_NOT_PASSED_1()

        If RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_NOT_PASSED_1 Then
            'Exiting state F_Observe_TDP::NOT_FAILED::OPERATIONAL::TDP_WITHOUT_DIRECTION::MONITORING_TDP_WITHOUT_DIRECTION::NOT_PASSED
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "2073ad47-14ec-4115-a821-001eb8106c95", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_NOT_PASSED_1()
        End If

    End Sub

    Private Sub RtsExit_PASSED()

        If RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_PASSED Then
            'Exiting state F_Observe_TDP::NOT_FAILED::OPERATIONAL::TDP_WITHOUT_DIRECTION::MONITORING_TDP_WITHOUT_DIRECTION::PASSED
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "0584dda3-8a6a-48c1-8671-aafe2a6442a5", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_PASSED()
            ' The without-direction hold timer stops on every exit, including the restart
            ' self-transition just before its re-entry starts it again.
            SMSupport.RtsBase.RtsStopTimer(RtsAttPASSED_Timer1)
        End If

    End Sub

    Private Sub RtsExit_OPERATIONALLY_DISTURBED_1()

        If RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_OPERATIONALLY_DISTURBED_1 Then
            'Exiting state F_Observe_TDP::NOT_FAILED::OPERATIONAL::TDP_WITHOUT_DIRECTION::MONITORING_TDP_WITHOUT_DIRECTION::OPERATIONALLY_DISTURBED
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "0fc9eded-b651-43af-aaef-f8bd7229f851", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_OPERATIONALLY_DISTURBED_1()
        End If

    End Sub

    Private Sub RtsExit_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1()

        If RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1 Then
            'Exiting state F_Observe_TDP::NOT_FAILED::OPERATIONAL::TDP_WITHOUT_DIRECTION::MONITORING_TDP_WITHOUT_DIRECTION::WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "4deee377-f678-4cd9-b948-51b232572151", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1()
            ' Cancels the without-direction D58 wait on every exit.
            SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1)
        End If

    End Sub

    ''' <summary>
    ''' Default entry of NOT_FAILED. It reports passing through the initial node, enters NOT_FAILED,
    ''' which resets the outputs, and then enters the boot wait. It is used at start, when leaving
    ''' fallback and after a reboot edge.
    ''' </summary>
    Private Sub RtsDefault_NOT_FAILED()

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "3c1845fc-8d72-4ba6-b49f-23c29a6b0046", 0, SimSupport.SimPrimitives.NullString)
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "3c1845fc-8d72-4ba6-b49f-23c29a6b0046", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_NOT_FAILED()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "57433c8f-3e85-442c-8ed6-f52602d7c83c", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_WAITING_FOR_FINISHED_BOOTING()

    End Sub

    ''' <summary>
    ''' Default entry of OPERATIONAL. The branch is chosen here, once, from the latched D56 value:
    ''' True leads to the without-direction branch and False to the with-direction branch. Both
    ''' paths report the same first transition and then a transition specific to the branch.
    ''' </summary>
    Private Sub RtsDefault_OPERATIONAL()

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "5837ba00-142d-4111-b0f8-5c798fca68cd", 0, SimSupport.SimPrimitives.NullString)
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "5837ba00-142d-4111-b0f8-5c798fca68cd", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_OPERATIONAL()
        If D56in_Con_TDP_Without_Direction.GetLatchedValue() Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "7313e922-75c7-4e3b-8ba3-127ac03d7fdb", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "cfad3955-f101-4102-aa3f-b8c709a37299", 0, SimSupport.SimPrimitives.NullString)
            RtsDefault_TDP_WITHOUT_DIRECTION()
        Else
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "7313e922-75c7-4e3b-8ba3-127ac03d7fdb", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "4e071ead-5b4a-4539-bf82-5f3487cf9a14", 0, SimSupport.SimPrimitives.NullString)
            RtsDefault_TDP_WITH_DIRECTION()
        End If

    End Sub

    ''' <summary>
    ''' Default entry of TDP_WITH_DIRECTION. A critical failure already latched on entry goes
    ''' straight to TECHNICALLY_DISTURBED. This check is needed because flag 5 would see no rising
    ''' edge for a failure that was already present, since its last value is updated on every pass
    ''' whatever the state.
    ''' </summary>
    Private Sub RtsDefault_TDP_WITH_DIRECTION()

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "00995a29-5634-4058-b5e2-e10aee53f08d", 0, SimSupport.SimPrimitives.NullString)
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "00995a29-5634-4058-b5e2-e10aee53f08d", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_TDP_WITH_DIRECTION()
        If D63in_Critical_Failure_TDP.GetLatchedValue() Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "af29e859-fb19-4ddb-86ea-06b747f5b331", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "c9a28163-33c6-4489-bf09-bdb596974054", 0, SimSupport.SimPrimitives.NullString)
            RtsEnter_TECHNICALLY_DISTURBED()
        Else
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "af29e859-fb19-4ddb-86ea-06b747f5b331", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "88de1609-5046-4f0d-8d38-b4034269f260", 0, SimSupport.SimPrimitives.NullString)
            RtsDefault_MONITORING_TDP_WITH_DIRECTION()
        End If

    End Sub

    ''' <summary>
    ''' Default entry of monitoring, which always ends in NOT_PASSED and its idle report.
    ''' </summary>
    Private Sub RtsDefault_MONITORING_TDP_WITH_DIRECTION()

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "70aced2c-be12-4a04-936f-6a84fd81a2ff", 0, SimSupport.SimPrimitives.NullString)
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "70aced2c-be12-4a04-936f-6a84fd81a2ff", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_MONITORING_TDP_WITH_DIRECTION()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "2fb7d8b6-1a81-47c3-aea2-37b5260f475a", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_NOT_PASSED()

    End Sub

    ''' <summary>
    ''' Without-direction counterpart of the default entry above: a latched critical failure goes to
    ''' TECHNICALLY_DISTURBED_1, otherwise monitoring starts.
    ''' </summary>
    Private Sub RtsDefault_TDP_WITHOUT_DIRECTION()

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "635d429a-4bdf-459d-b5b7-b1ae286bc4c9", 0, SimSupport.SimPrimitives.NullString)
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "635d429a-4bdf-459d-b5b7-b1ae286bc4c9", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_TDP_WITHOUT_DIRECTION()
        If D63in_Critical_Failure_TDP.GetLatchedValue() Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "73afa93f-5216-4f6d-890e-8c1d1dfee6f6", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "ef411fb8-5ac9-412e-a6db-985f2efd39e0", 0, SimSupport.SimPrimitives.NullString)
            RtsEnter_TECHNICALLY_DISTURBED_1()
        Else
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "73afa93f-5216-4f6d-890e-8c1d1dfee6f6", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "8b974d06-403f-4cc3-9fd9-1ae19db186a7", 0, SimSupport.SimPrimitives.NullString)
            RtsDefault_MONITORING_TDP_WITHOUT_DIRECTION()
        End If

    End Sub

    ''' <summary>
    ''' Default entry of the without-direction monitoring, which always ends in NOT_PASSED_1.
    ''' </summary>
    Private Sub RtsDefault_MONITORING_TDP_WITHOUT_DIRECTION()

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltEnterState, "9711ae35-85f3-4f99-94ca-1b39e954d838", 0, SimSupport.SimPrimitives.NullString)
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltExitState, "9711ae35-85f3-4f99-94ca-1b39e954d838", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_MONITORING_TDP_WITHOUT_DIRECTION()
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "e5eef110-8a4f-4fbf-9705-b204ed9e0b9f", 0, SimSupport.SimPrimitives.NullString)
        RtsEnter_NOT_PASSED_1()

    End Sub


#Region "Runtime Support Procedures"

    ''' <summary>
    ''' Callback handed to the runtime for injecting events. It takes no action and leaves RetValue
    ''' as it was passed in.
    ''' </summary>
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As F_Observe_TDP)


    End Sub

    ''' <summary>
    ''' Attribute read callback for the runtime. Each known name converts the matching field into
    ''' Value through TypeConverterBase.ConvertToString and returns that call's status in RetValue.
    ''' Enum fields are passed as their ordinal, so an active NOT_FAILED yields 1. An unknown name
    ''' leaves Value untouched and returns 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Observe_TDP)

        Dim TmpRetVal As Integer = 0
        If Name = "RtsCurrent_F_Observe_TDP" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_F_Observe_TDP), "RtsF_Observe_TDP_States")
        End If

        If Name = "RtsCurrent_NOT_FAILED" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_NOT_FAILED), "RtsF_Observe_TDPNOT_FAILED_States")
        End If

        If Name = "RtsCurrent_OPERATIONAL" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_OPERATIONAL), "RtsF_Observe_TDPOPERATIONAL_States")
        End If

        If Name = "RtsCurrent_TDP_WITH_DIRECTION" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_TDP_WITH_DIRECTION), "RtsF_Observe_TDPTDP_WITH_DIRECTION_States")
        End If

        If Name = "RtsCurrent_MONITORING_TDP_WITH_DIRECTION" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_MONITORING_TDP_WITH_DIRECTION), "RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States")
        End If

        If Name = "RtsCurrent_TDP_WITHOUT_DIRECTION" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_TDP_WITHOUT_DIRECTION), "RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States")
        End If

        If Name = "RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION), "RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States")
        End If

        If Name = "RtsBusy" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If

        If Name = "RtsCurrent_F_Observe_TDP" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_F_Observe_TDP), "RtsF_Observe_TDP_States")
        End If

        If Name = "RtsCurrent_NOT_FAILED" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_NOT_FAILED), "RtsF_Observe_TDPNOT_FAILED_States")
        End If

        If Name = "RtsCurrent_OPERATIONAL" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_OPERATIONAL), "RtsF_Observe_TDPOPERATIONAL_States")
        End If

        If Name = "RtsCurrent_TDP_WITH_DIRECTION" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_TDP_WITH_DIRECTION), "RtsF_Observe_TDPTDP_WITH_DIRECTION_States")
        End If

        If Name = "RtsCurrent_MONITORING_TDP_WITH_DIRECTION" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_MONITORING_TDP_WITH_DIRECTION), "RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States")
        End If

        If Name = "RtsCurrent_TDP_WITHOUT_DIRECTION" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_TDP_WITHOUT_DIRECTION), "RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States")
        End If

        If Name = "RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION), "RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States")
        End If

        If Name = "RtsBusy" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If

        ' Fixed identifiers. $ClassID returns the component identifier given at registration in
        ' SMGInitialize, and $Model returns the identifier passed to SimSetModelId.
        If Name = "$ClassID" Then
            Value = "7da79c47-6c63-439d-b334-ff2deca97f99"
        End If

        If Name = "$Model" Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If

        ' Returns the count followed by the names joined with "|", starting
        ' "16|RtsCurrent_F_Observe_TDP|..."; the leading number equals the number of names
        ' appended below.
        If Name = "$AttributeNames" Then
            Value = "16"
            Value &= "|RtsCurrent_F_Observe_TDP"
            Value &= "|RtsCurrent_NOT_FAILED"
            Value &= "|RtsCurrent_OPERATIONAL"
            Value &= "|RtsCurrent_TDP_WITH_DIRECTION"
            Value &= "|RtsCurrent_MONITORING_TDP_WITH_DIRECTION"
            Value &= "|RtsCurrent_TDP_WITHOUT_DIRECTION"
            Value &= "|RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION"
            Value &= "|RtsBusy"
            Value &= "|RtsCurrent_F_Observe_TDP"
            Value &= "|RtsCurrent_NOT_FAILED"
            Value &= "|RtsCurrent_OPERATIONAL"
            Value &= "|RtsCurrent_TDP_WITH_DIRECTION"
            Value &= "|RtsCurrent_MONITORING_TDP_WITH_DIRECTION"
            Value &= "|RtsCurrent_TDP_WITHOUT_DIRECTION"
            Value &= "|RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION"
            Value &= "|RtsBusy"
        End If

        ' Reports the status of the last conversion that matched, or 0 if the name matched none.
        RetValue = TmpRetVal
    End Sub

    ''' <summary>
    ''' Attribute write callback that parses Value into the named field with ConvertFromString. It
    ''' changes only the field, so no entry or exit action runs and no timer is started or stopped.
    ''' An unknown name changes nothing and returns 0.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Observe_TDP)

        Dim TmpRetVal As Integer = 0
        If Name = "RtsCurrent_F_Observe_TDP" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_Observe_TDP, Value, "RtsF_Observe_TDP_States", GetType(RtsF_Observe_TDP_States))
        End If

        If Name = "RtsCurrent_NOT_FAILED" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_NOT_FAILED, Value, "RtsF_Observe_TDPNOT_FAILED_States", GetType(RtsF_Observe_TDPNOT_FAILED_States))
        End If

        If Name = "RtsCurrent_OPERATIONAL" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_OPERATIONAL, Value, "RtsF_Observe_TDPOPERATIONAL_States", GetType(RtsF_Observe_TDPOPERATIONAL_States))
        End If

        If Name = "RtsCurrent_TDP_WITH_DIRECTION" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_TDP_WITH_DIRECTION, Value, "RtsF_Observe_TDPTDP_WITH_DIRECTION_States", GetType(RtsF_Observe_TDPTDP_WITH_DIRECTION_States))
        End If

        If Name = "RtsCurrent_MONITORING_TDP_WITH_DIRECTION" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_MONITORING_TDP_WITH_DIRECTION, Value, "RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States", GetType(RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States))
        End If

        If Name = "RtsCurrent_TDP_WITHOUT_DIRECTION" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_TDP_WITHOUT_DIRECTION, Value, "RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States", GetType(RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States))
        End If

        If Name = "RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION, Value, "RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States", GetType(RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States))
        End If

        If Name = "RtsBusy" Then
            TmpRetVal = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        End If

        RetValue = TmpRetVal
    End Sub

    ''' <summary>
    ''' Expiry handler for the against-direction hold. It stops the timer and then, holding the
    ''' semaphore, routes the expiry down the state hierarchy. RetValue is then forced to True so
    ''' RtsRunToCompletion runs at least once, and the loop repeats while a step reports a
    ''' transition.
    ''' </summary>
    Private Sub RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1()

        SMSupport.RtsBase.RtsStopTimer(RtsAttPASSED_AGAINST_REFERENCE_DIRECTION_Timer1)

        'Local Variable
        Dim RetValue As Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_In_F_Observe_TDP(RetValue)
        RetValue = True
        ' With change events off, only the NotIn initial transition could fire, so once the
        ' machine has started this loop makes a single call.
        While RetValue
            RtsRunToCompletion(RetValue)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Same sequence for the in-direction hold timer.
    ''' </summary>
    Private Sub RtsPASSED_IN_REFERENCE_DIRECTION_Timer1()

        SMSupport.RtsBase.RtsStopTimer(RtsAttPASSED_IN_REFERENCE_DIRECTION_Timer1)

        'Local Variable
        Dim RetValue As Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_In_F_Observe_TDP(RetValue)
        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Same sequence for the with-direction undefined-pattern wait.
    ''' </summary>
    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1()

        SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1)

        'Local Variable
        Dim RetValue As Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_In_F_Observe_TDP(RetValue)
        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Same sequence for the without-direction hold timer.
    ''' </summary>
    Private Sub RtsPASSED_Timer1()

        SMSupport.RtsBase.RtsStopTimer(RtsAttPASSED_Timer1)

        'Local Variable
        Dim RetValue As Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsPASSED_Timer1_In_F_Observe_TDP(RetValue)
        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Same sequence for the without-direction undefined-pattern wait.
    ''' </summary>
    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1()

        SMSupport.RtsBase.RtsStopTimer(RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1)

        'Local Variable
        Dim RetValue As Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_In_F_Observe_TDP(RetValue)
        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Routes the expiry down the hierarchy, one level per procedure. Each level passes it on only
    ''' while its containing state is active and returns False otherwise, so an expiry that arrives
    ''' after the state was left changes nothing.
    ''' </summary>
    Private Sub RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_In_F_Observe_TDP(ByRef RetValue As Boolean)

        If RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_NOT_FAILED Then
            RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_In_NOT_FAILED(RetValue)
            If RetValue = True Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    Private Sub RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_In_NOT_FAILED(ByRef RetValue As Boolean)

        If RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_OPERATIONAL Then
            RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_In_OPERATIONAL(RetValue)
            If RetValue = True Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    Private Sub RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_In_OPERATIONAL(ByRef RetValue As Boolean)

        If RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITH_DIRECTION Then
            RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_In_TDP_WITH_DIRECTION(RetValue)
            If RetValue = True Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    Private Sub RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_In_TDP_WITH_DIRECTION(ByRef RetValue As Boolean)

        If RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_MONITORING_TDP_WITH_DIRECTION Then
            RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_In_MONITORING_TDP_WITH_DIRECTION(RetValue)
            If RetValue = True Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    ''' <summary>
    ''' Leaf handler. When the hold ends, NOT_PASSED writes "not passed" and "without indicated
    ''' direction".
    ''' </summary>
    Private Sub RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_In_MONITORING_TDP_WITH_DIRECTION(ByRef RetValue As Boolean)

        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_AGAINST_REFERENCE_DIRECTION Then
            'Exit Source State
            RtsExit_PASSED_AGAINST_REFERENCE_DIRECTION()
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "905b8d20-a284-4e84-adc6-358545182011", 0, SimSupport.SimPrimitives.NullString)
            'Enter the target state
            RtsEnter_NOT_PASSED()
            RetValue = True
        Else
            RetValue = False
        End If

    End Sub

    ''' <summary>
    ''' Routing chain for the in-direction hold timer, with the same guards at each level.
    ''' </summary>
    Private Sub RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_In_F_Observe_TDP(ByRef RetValue As Boolean)

        If RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_NOT_FAILED Then
            RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_In_NOT_FAILED(RetValue)
            If RetValue = True Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    Private Sub RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_In_NOT_FAILED(ByRef RetValue As Boolean)

        If RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_OPERATIONAL Then
            RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_In_OPERATIONAL(RetValue)
            If RetValue = True Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    Private Sub RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_In_OPERATIONAL(ByRef RetValue As Boolean)

        If RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITH_DIRECTION Then
            RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_In_TDP_WITH_DIRECTION(RetValue)
            If RetValue = True Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    Private Sub RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_In_TDP_WITH_DIRECTION(ByRef RetValue As Boolean)

        If RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_MONITORING_TDP_WITH_DIRECTION Then
            RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_In_MONITORING_TDP_WITH_DIRECTION(RetValue)
            If RetValue = True Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    ''' <summary>
    ''' End of the in-direction hold: back to NOT_PASSED with the idle report.
    ''' </summary>
    Private Sub RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_In_MONITORING_TDP_WITH_DIRECTION(ByRef RetValue As Boolean)

        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_IN_REFERENCE_DIRECTION Then
            'Exit Source State
            RtsExit_PASSED_IN_REFERENCE_DIRECTION()
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "a49889dd-24cf-4ec2-8a22-08ed3b098018", 0, SimSupport.SimPrimitives.NullString)
            'Enter the target state
            RtsEnter_NOT_PASSED()
            RetValue = True
        Else
            RetValue = False
        End If

    End Sub

    ''' <summary>
    ''' Routing chain for the undefined-pattern timer of the with-direction branch.
    ''' </summary>
    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_In_F_Observe_TDP(ByRef RetValue As Boolean)

        If RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_NOT_FAILED Then
            RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_In_NOT_FAILED(RetValue)
            If RetValue = True Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_In_NOT_FAILED(ByRef RetValue As Boolean)

        If RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_OPERATIONAL Then
            RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_In_OPERATIONAL(RetValue)
            If RetValue = True Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_In_OPERATIONAL(ByRef RetValue As Boolean)

        If RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITH_DIRECTION Then
            RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_In_TDP_WITH_DIRECTION(RetValue)
            If RetValue = True Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_In_TDP_WITH_DIRECTION(ByRef RetValue As Boolean)

        If RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_MONITORING_TDP_WITH_DIRECTION Then
            RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_In_MONITORING_TDP_WITH_DIRECTION(RetValue)
            If RetValue = True Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    ''' <summary>
    ''' The wait has timed out without a passing pulse, so the leaf goes to OPERATIONALLY_DISTURBED,
    ''' which reports "TDP disturbed".
    ''' </summary>
    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_In_MONITORING_TDP_WITH_DIRECTION(ByRef RetValue As Boolean)

        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN Then
            'Exit Source State
            RtsExit_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN()
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "6b82084e-6fd8-4db9-8294-2d6bc4922ea8", 0, SimSupport.SimPrimitives.NullString)
            'Enter the target state
            RtsEnter_OPERATIONALLY_DISTURBED()
            RetValue = True
        Else
            RetValue = False
        End If

    End Sub

    ''' <summary>
    ''' Routing chain for the PASSED timer. Unlike the chains above, it requires
    ''' TDP_WITHOUT_DIRECTION at the OPERATIONAL level.
    ''' </summary>
    Private Sub RtsPASSED_Timer1_In_F_Observe_TDP(ByRef RetValue As Boolean)

        If RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_NOT_FAILED Then
            RtsPASSED_Timer1_In_NOT_FAILED(RetValue)
            If RetValue = True Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    Private Sub RtsPASSED_Timer1_In_NOT_FAILED(ByRef RetValue As Boolean)

        If RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_OPERATIONAL Then
            RtsPASSED_Timer1_In_OPERATIONAL(RetValue)
            If RetValue = True Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    Private Sub RtsPASSED_Timer1_In_OPERATIONAL(ByRef RetValue As Boolean)

        If RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITHOUT_DIRECTION Then
            RtsPASSED_Timer1_In_TDP_WITHOUT_DIRECTION(RetValue)
            If RetValue = True Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    Private Sub RtsPASSED_Timer1_In_TDP_WITHOUT_DIRECTION(ByRef RetValue As Boolean)

        If RtsCurrent_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_MONITORING_TDP_WITHOUT_DIRECTION Then
            RtsPASSED_Timer1_In_MONITORING_TDP_WITHOUT_DIRECTION(RetValue)
            If RetValue = True Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    ''' <summary>
    ''' End of the without-direction hold: back to NOT_PASSED_1.
    ''' </summary>
    Private Sub RtsPASSED_Timer1_In_MONITORING_TDP_WITHOUT_DIRECTION(ByRef RetValue As Boolean)

        If RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_PASSED Then
            'Exit Source State
            RtsExit_PASSED()
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "14d8d2e5-af6f-4306-a8d8-46ba3eefecaf", 0, SimSupport.SimPrimitives.NullString)
            'Enter the target state
            RtsEnter_NOT_PASSED_1()
            RetValue = True
        Else
            RetValue = False
        End If

    End Sub

    ''' <summary>
    ''' Routing chain for the without-direction undefined-pattern timer.
    ''' </summary>
    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_In_F_Observe_TDP(ByRef RetValue As Boolean)

        If RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_NOT_FAILED Then
            RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_In_NOT_FAILED(RetValue)
            If RetValue = True Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_In_NOT_FAILED(ByRef RetValue As Boolean)

        If RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_OPERATIONAL Then
            RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_In_OPERATIONAL(RetValue)
            If RetValue = True Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_In_OPERATIONAL(ByRef RetValue As Boolean)

        If RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITHOUT_DIRECTION Then
            RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_In_TDP_WITHOUT_DIRECTION(RetValue)
            If RetValue = True Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_In_TDP_WITHOUT_DIRECTION(ByRef RetValue As Boolean)

        If RtsCurrent_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_MONITORING_TDP_WITHOUT_DIRECTION Then
            RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_In_MONITORING_TDP_WITHOUT_DIRECTION(RetValue)
            If RetValue = True Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    ''' <summary>
    ''' The without-direction wait has timed out: the leaf goes into OPERATIONALLY_DISTURBED_1.
    ''' </summary>
    Private Sub RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_In_MONITORING_TDP_WITHOUT_DIRECTION(ByRef RetValue As Boolean)

        If RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1 Then
            'Exit Source State
            RtsExit_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1()
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ltTransStart, "7fd33110-08bf-4b98-9750-4f3c3a8c3dbc", 0, SimSupport.SimPrimitives.NullString)
            'Enter the target state
            RtsEnter_OPERATIONALLY_DISTURBED_1()
            RetValue = True
        Else
            RetValue = False
        End If

    End Sub


#Region "Exit State SubGraphs"

    ''' <summary>
    ''' Leaf sub-graph exits only record the state in OperatedStates. An entry there therefore marks
    ''' a state as touched whether it was entered or left during the pass.
    ''' </summary>
    Private Sub RtsExitSSOf_FALLBACK_MODE()

        If Not OperatedStates.Contains("f18bcd10-d830-46f7-b5d1-0014eb1175ec|") Then OperatedStates &= "f18bcd10-d830-46f7-b5d1-0014eb1175ec|"

    End Sub

    ''' <summary>
    ''' Exits whichever child of NOT_FAILED is active, and each child exits its own children in
    ''' turn, before the level is marked NotIn. Example from NOT_PASSED: exit notifications run
    ''' NOT_FAILED, OPERATIONAL, TDP_WITH_DIRECTION, MONITORING_TDP_WITH_DIRECTION, NOT_PASSED. The
    ''' fields are then reset to NotIn from the innermost level outwards as the calls return.
    ''' </summary>
    Private Sub RtsExitSSOf_NOT_FAILED()

        If Not OperatedStates.Contains("88fe5301-51df-422c-b814-b059d1dc20ca|") Then OperatedStates &= "88fe5301-51df-422c-b814-b059d1dc20ca|"

        Select Case RtsCurrent_NOT_FAILED
            Case RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_WAITING_FOR_FINISHED_BOOTING
                RtsExit_WAITING_FOR_FINISHED_BOOTING()
            Case RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_OPERATIONAL
                RtsExit_OPERATIONAL()
        End Select

        RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_NotIn_NOT_FAILED
    End Sub

    Private Sub RtsExitSSOf_WAITING_FOR_FINISHED_BOOTING()

        If Not OperatedStates.Contains("fb9d53a7-5d24-4b1a-bd93-16d037277ccb|") Then OperatedStates &= "fb9d53a7-5d24-4b1a-bd93-16d037277ccb|"

    End Sub

    ''' <summary>
    ''' Exits the active branch and marks the OPERATIONAL level NotIn.
    ''' </summary>
    Private Sub RtsExitSSOf_OPERATIONAL()

        If Not OperatedStates.Contains("f1d3afc2-8623-40c3-88fb-f51c43f520c9|") Then OperatedStates &= "f1d3afc2-8623-40c3-88fb-f51c43f520c9|"

        Select Case RtsCurrent_OPERATIONAL
            Case RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITH_DIRECTION
                RtsExit_TDP_WITH_DIRECTION()
            Case RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITHOUT_DIRECTION
                RtsExit_TDP_WITHOUT_DIRECTION()
        End Select

        RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_NotIn_OPERATIONAL
    End Sub

    ''' <summary>
    ''' Exits monitoring or TECHNICALLY_DISTURBED, whichever is active, and marks the level NotIn.
    ''' </summary>
    Private Sub RtsExitSSOf_TDP_WITH_DIRECTION()

        If Not OperatedStates.Contains("f33f8113-700d-4491-a42d-0c22dd695f2d|") Then OperatedStates &= "f33f8113-700d-4491-a42d-0c22dd695f2d|"

        Select Case RtsCurrent_TDP_WITH_DIRECTION
            Case RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_MONITORING_TDP_WITH_DIRECTION
                RtsExit_MONITORING_TDP_WITH_DIRECTION()
            Case RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_TECHNICALLY_DISTURBED
                RtsExit_TECHNICALLY_DISTURBED()
        End Select

        RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_NotIn_TDP_WITH_DIRECTION
    End Sub

    ''' <summary>
    ''' Without-direction counterpart of the sub-graph exit above.
    ''' </summary>
    Private Sub RtsExitSSOf_TDP_WITHOUT_DIRECTION()

        If Not OperatedStates.Contains("1ad52385-95bc-4dd0-955c-f10a30454e32|") Then OperatedStates &= "1ad52385-95bc-4dd0-955c-f10a30454e32|"

        Select Case RtsCurrent_TDP_WITHOUT_DIRECTION
            Case RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_MONITORING_TDP_WITHOUT_DIRECTION
                RtsExit_MONITORING_TDP_WITHOUT_DIRECTION()
            Case RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_TECHNICALLY_DISTURBED_1
                RtsExit_TECHNICALLY_DISTURBED_1()
        End Select

        RtsCurrent_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_NotIn_TDP_WITHOUT_DIRECTION
    End Sub

    ''' <summary>
    ''' Exits the active leaf, stopping its timer if it has one, and marks the leaf level NotIn.
    ''' </summary>
    Private Sub RtsExitSSOf_MONITORING_TDP_WITH_DIRECTION()

        If Not OperatedStates.Contains("62a36bea-2467-42e3-8cfa-2a2bb1424dd2|") Then OperatedStates &= "62a36bea-2467-42e3-8cfa-2a2bb1424dd2|"

        Select Case RtsCurrent_MONITORING_TDP_WITH_DIRECTION
            Case RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_NOT_PASSED
                RtsExit_NOT_PASSED()
            Case RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_AGAINST_REFERENCE_DIRECTION
                RtsExit_PASSED_AGAINST_REFERENCE_DIRECTION()
            Case RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_IN_REFERENCE_DIRECTION
                RtsExit_PASSED_IN_REFERENCE_DIRECTION()
            Case RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_OPERATIONALLY_DISTURBED
                RtsExit_OPERATIONALLY_DISTURBED()
            Case RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN
                RtsExit_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN()
        End Select

        RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_NotIn_MONITORING_TDP_WITH_DIRECTION
    End Sub

    Private Sub RtsExitSSOf_TECHNICALLY_DISTURBED()

        If Not OperatedStates.Contains("c8770374-80ed-4464-a71f-2a7131ec5243|") Then OperatedStates &= "c8770374-80ed-4464-a71f-2a7131ec5243|"

    End Sub

    Private Sub RtsExitSSOf_NOT_PASSED()

        If Not OperatedStates.Contains("10cacade-cf07-4824-a4aa-c89b8ece16f2|") Then OperatedStates &= "10cacade-cf07-4824-a4aa-c89b8ece16f2|"

    End Sub

    Private Sub RtsExitSSOf_PASSED_AGAINST_REFERENCE_DIRECTION()

        If Not OperatedStates.Contains("eb843585-7e44-4f13-9c98-ffb8f8ce47ce|") Then OperatedStates &= "eb843585-7e44-4f13-9c98-ffb8f8ce47ce|"

    End Sub

    Private Sub RtsExitSSOf_PASSED_IN_REFERENCE_DIRECTION()

        If Not OperatedStates.Contains("235d2a41-e902-43cc-aa0a-66f4bede699d|") Then OperatedStates &= "235d2a41-e902-43cc-aa0a-66f4bede699d|"

    End Sub

    Private Sub RtsExitSSOf_OPERATIONALLY_DISTURBED()

        If Not OperatedStates.Contains("2a4e6166-be63-4c01-a523-d6f818e48bb5|") Then OperatedStates &= "2a4e6166-be63-4c01-a523-d6f818e48bb5|"

    End Sub

    Private Sub RtsExitSSOf_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN()

        If Not OperatedStates.Contains("ac6d9fb6-5e3f-4146-b541-07a7d3cbd42f|") Then OperatedStates &= "ac6d9fb6-5e3f-4146-b541-07a7d3cbd42f|"

    End Sub

    ''' <summary>
    ''' Exits the active without-direction leaf, stopping its timer if it has one, and marks the
    ''' level NotIn.
    ''' </summary>
    Private Sub RtsExitSSOf_MONITORING_TDP_WITHOUT_DIRECTION()

        If Not OperatedStates.Contains("e9163422-b8ec-4a03-aef0-2cba3a2727ec|") Then OperatedStates &= "e9163422-b8ec-4a03-aef0-2cba3a2727ec|"

        Select Case RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION
            Case RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_NOT_PASSED_1
                RtsExit_NOT_PASSED_1()
            Case RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_PASSED
                RtsExit_PASSED()
            Case RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_OPERATIONALLY_DISTURBED_1
                RtsExit_OPERATIONALLY_DISTURBED_1()
            Case RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1
                RtsExit_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1()
        End Select

        RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_NotIn_MONITORING_TDP_WITHOUT_DIRECTION
    End Sub

    Private Sub RtsExitSSOf_TECHNICALLY_DISTURBED_1()

        If Not OperatedStates.Contains("85f34ceb-5ca7-4206-8103-c2bc0909d71c|") Then OperatedStates &= "85f34ceb-5ca7-4206-8103-c2bc0909d71c|"

    End Sub

    Private Sub RtsExitSSOf_NOT_PASSED_1()

        If Not OperatedStates.Contains("2073ad47-14ec-4115-a821-001eb8106c95|") Then OperatedStates &= "2073ad47-14ec-4115-a821-001eb8106c95|"

    End Sub

    Private Sub RtsExitSSOf_PASSED()

        If Not OperatedStates.Contains("0584dda3-8a6a-48c1-8671-aafe2a6442a5|") Then OperatedStates &= "0584dda3-8a6a-48c1-8671-aafe2a6442a5|"

    End Sub

    Private Sub RtsExitSSOf_OPERATIONALLY_DISTURBED_1()

        If Not OperatedStates.Contains("0fc9eded-b651-43af-aaef-f8bd7229f851|") Then OperatedStates &= "0fc9eded-b651-43af-aaef-f8bd7229f851|"

    End Sub

    Private Sub RtsExitSSOf_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1()

        If Not OperatedStates.Contains("4deee377-f678-4cd9-b948-51b232572151|") Then OperatedStates &= "4deee377-f678-4cd9-b948-51b232572151|"

    End Sub

#End Region

#End Region

#End Region

#End Region

    ''' <summary>
    ''' Nested subclass that adds nothing to SMSupport.TypeConverterBase.
    ''' </summary>
    Public Class TypeConverter
        Inherits SMSupport.TypeConverterBase
    End Class

    ''' <summary>
    ''' Exposes the instance queue through the SMQueued interface; SMQueueStep drains it every tick.
    ''' </summary>
    Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMQueued.GetQueue
        Return TheQueue
    End Function

    ''' <summary>
    ''' Queue type whose dispatch only records the sender on the target.
    ''' </summary>
    Protected Class F_Observe_TDPSMQueue
        Inherits SMSupport.SMQueue

        ''' <summary>
        ''' Stores the message sender in the target's Sender field and reads the message id. No
        ''' state change follows from a queued message.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)
            Dim c As F_Observe_TDP = CType(Target, F_Observe_TDP)
            c.Sender = Msg.GetSender()
            Msg.GetId()
        End Sub

    End Class

    ''' <summary>
    ''' Advances every timer to NewCurrentTime, handles the ones that have elapsed and returns in
    ''' TTL the time until the next timer is due, capped at 10000.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)

        Dim lRecallTime As SMSupport.Duration = CType(10000.0, SMSupport.Duration)

        CurrentTime = NewCurrentTime

        ' All five timers are stepped before any is checked, so each sees the same time.
        RtsAttPASSED_AGAINST_REFERENCE_DIRECTION_Timer1.TStep(CurrentTime)
        RtsAttPASSED_IN_REFERENCE_DIRECTION_Timer1.TStep(CurrentTime)
        RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1.TStep(CurrentTime)
        RtsAttPASSED_Timer1.TStep(CurrentTime)
        RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1.TStep(CurrentTime)

        ' TStop runs before the callback; the handler then stops the timer again through
        ' RtsStopTimer and moves the state. The handlers run in a fixed order: against, in, wait,
        ' passed, wait_1.
        If RtsAttPASSED_AGAINST_REFERENCE_DIRECTION_Timer1.HasElapsed() Then
            RtsAttPASSED_AGAINST_REFERENCE_DIRECTION_Timer1.TStop()
            RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_CallBack(Me)
        End If

        If RtsAttPASSED_IN_REFERENCE_DIRECTION_Timer1.HasElapsed() Then
            RtsAttPASSED_IN_REFERENCE_DIRECTION_Timer1.TStop()
            RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_CallBack(Me)
        End If

        If RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1.HasElapsed() Then
            RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1.TStop()
            RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_CallBack(Me)
        End If

        If RtsAttPASSED_Timer1.HasElapsed() Then
            RtsAttPASSED_Timer1.TStop()
            RtsPASSED_Timer1_CallBack(Me)
        End If

        If RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1.HasElapsed() Then
            RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1.TStop()
            RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_CallBack(Me)
        End If

        ' TTL is the smallest remaining lifetime. Example: if one timer has 3 left, TTL becomes 3,
        ' the minimum of 10000 and 3, and SMQueueStep hands it back to its caller.
        lRecallTime = SMSupport.Duration.MinOf(lRecallTime, RtsAttPASSED_AGAINST_REFERENCE_DIRECTION_Timer1.TimeToLive())
        lRecallTime = SMSupport.Duration.MinOf(lRecallTime, RtsAttPASSED_IN_REFERENCE_DIRECTION_Timer1.TimeToLive())
        lRecallTime = SMSupport.Duration.MinOf(lRecallTime, RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1.TimeToLive())
        lRecallTime = SMSupport.Duration.MinOf(lRecallTime, RtsAttPASSED_Timer1.TimeToLive())
        lRecallTime = SMSupport.Duration.MinOf(lRecallTime, RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1.TimeToLive())

        TTL = lRecallTime
    End Sub

    ''' <summary>
    ''' Per-tick entry point. The first call takes the initial transition into NOT_FAILED and its
    ''' boot wait. Every call then drains the queue, fires elapsed timers and finally evaluates
    ''' input edges, so a timer expiry is handled before the edges of the same tick. Example: a
    ''' PASSED_IN hold expiring in the tick where T59 rises goes to NOT_PASSED, then in
    ''' RunChangeEvents straight back to PASSED_IN with a fresh timer.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        ' The loop runs until a step takes no transition. With change events off, that happens
        ' right after the initial transition.
        If Not SMStarted Then
            Dim re As Boolean = True
            While re
                RtsRunToCompletion(re)
            End While
            SMStarted = True
        End If
        GetQueue().DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub

    ''' <summary>
    ''' Change-trigger gate. It returns True only when change events are active, the source state
    ''' has not been entered or exited yet in this pass, and the edge flag is set. Example: after
    ''' NOT_PASSED goes to PASSED_IN_REFERENCE_DIRECTION, OperatedStates holds both identifiers. The
    ''' PASSED_IN self-transition on T59 or T62 is then refused for the rest of the pass, even
    ''' though the same edge sets its flag.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        Dim RetVal As Boolean = False
        If (ChangeEventActive) Then
            If (Not OperatedStates.Contains(ThisState & "|")) Then
                If (ExprValue) Then
                    RetVal = True
                End If
            End If
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Turns input changes into transitions. It computes each of the 24 guard expressions from
    ''' latched inputs, marks rising edges and runs a batch of steps with change events on. It then
    ''' stores the values for the next pass, replays edges that show only with the ports unmasked,
    ''' and clears all flags.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim Retval As Boolean = False
        ' Each ThisExprN is one guard. The N after ThisExpr is not the flag number; a guard is
        ' paired with its flag only by the assignment on the next line.
        Dim ThisExpr As [Boolean] = CBool(T59in_Passing_In_Reference_Direction.GetLatchedValue())
        ChgFlg9 = EvalTrigger(ThisExpr, ChgFlgLast9)
        ' Exact string comparison with the latched EfeS state. Flag 3 needs the value to change to
        ' INITIALISING, not merely to be INITIALISING.
        Dim ThisExpr1 As [Boolean] = d51out_EST_EfeS_State.GetLatchedValue() = "INITIALISING"
        ChgFlg3 = EvalTrigger(ThisExpr1, ChgFlgLast3)
        Dim ThisExpr2 As [Boolean] = D63in_Critical_Failure_TDP.GetLatchedValue()
        ChgFlg5 = EvalTrigger(ThisExpr2, ChgFlgLast5)
        ' Combined guard. The rising edge is taken on the OR, so if T60 is already high a rise of
        ' T62 adds no edge.
        Dim ThisExpr3 As [Boolean] = T60in_Passing_Against_Reference_Direction.GetLatchedValue() Or T62in_Receiving_An_Undefined_Pattern.GetLatchedValue()
        ChgFlg10 = EvalTrigger(ThisExpr3, ChgFlgLast10)
        Dim ThisExpr4 As [Boolean] = CBool(T60in_Passing_Against_Reference_Direction.GetLatchedValue())
        ChgFlg7 = EvalTrigger(ThisExpr4, ChgFlgLast7)
        Dim ThisExpr5 As [Boolean] = CBool(T59in_Passing_In_Reference_Direction.GetLatchedValue())
        ChgFlg15 = EvalTrigger(ThisExpr5, ChgFlgLast15)
        Dim ThisExpr6 As [Boolean] = CBool(T60in_Passing_Against_Reference_Direction.GetLatchedValue())
        ChgFlg14 = EvalTrigger(ThisExpr6, ChgFlgLast14)
        Dim ThisExpr7 As [Boolean] = d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE"
        ChgFlg2 = EvalTrigger(ThisExpr7, ChgFlgLast2)
        ' Either value counts. A change straight from BOOTING to NO_OPERATING_VOLTAGE keeps the OR
        ' True and gives no new edge.
        Dim ThisExpr8 As [Boolean] = (d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING") Or (d51out_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE")
        ChgFlg4 = EvalTrigger(ThisExpr8, ChgFlgLast4)
        ' Negated failure input, so this flag marks the failure clearing.
        Dim ThisExpr9 As [Boolean] = Not D63in_Critical_Failure_TDP.GetLatchedValue()
        ChgFlg24 = EvalTrigger(ThisExpr9, ChgFlgLast24)
        Dim ThisExpr10 As [Boolean] = CBool(T60in_Passing_Against_Reference_Direction.GetLatchedValue())
        ChgFlg16 = EvalTrigger(ThisExpr10, ChgFlgLast16)
        Dim ThisExpr11 As [Boolean] = CBool(T61in_Passing_Without_Direction.GetLatchedValue())
        ChgFlg23 = EvalTrigger(ThisExpr11, ChgFlgLast23)
        Dim ThisExpr12 As [Boolean] = Not D63in_Critical_Failure_TDP.GetLatchedValue()
        ChgFlg17 = EvalTrigger(ThisExpr12, ChgFlgLast17)
        Dim ThisExpr13 As [Boolean] = CBool(T59in_Passing_In_Reference_Direction.GetLatchedValue())
        ChgFlg13 = EvalTrigger(ThisExpr13, ChgFlgLast13)
        Dim ThisExpr14 As [Boolean] = CBool(T61in_Passing_Without_Direction.GetLatchedValue())
        ChgFlg19 = EvalTrigger(ThisExpr14, ChgFlgLast19)
        Dim ThisExpr15 As [Boolean] = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING"
        ChgFlg1 = EvalTrigger(ThisExpr15, ChgFlgLast1)
        Dim ThisExpr16 As [Boolean] = D63in_Critical_Failure_TDP.GetLatchedValue()
        ChgFlg18 = EvalTrigger(ThisExpr16, ChgFlgLast18)
        Dim ThisExpr17 As [Boolean] = CBool(T62in_Receiving_An_Undefined_Pattern.GetLatchedValue())
        ChgFlg8 = EvalTrigger(ThisExpr17, ChgFlgLast8)
        Dim ThisExpr18 As [Boolean] = CBool(T60in_Passing_Against_Reference_Direction.GetLatchedValue())
        ChgFlg12 = EvalTrigger(ThisExpr18, ChgFlgLast12)
        Dim ThisExpr19 As [Boolean] = T61in_Passing_Without_Direction.GetLatchedValue() Or T62in_Receiving_An_Undefined_Pattern.GetLatchedValue()
        ChgFlg21 = EvalTrigger(ThisExpr19, ChgFlgLast21)
        Dim ThisExpr20 As [Boolean] = CBool(T62in_Receiving_An_Undefined_Pattern.GetLatchedValue())
        ChgFlg20 = EvalTrigger(ThisExpr20, ChgFlgLast20)
        Dim ThisExpr21 As [Boolean] = T59in_Passing_In_Reference_Direction.GetLatchedValue() Or T62in_Receiving_An_Undefined_Pattern.GetLatchedValue()
        ChgFlg11 = EvalTrigger(ThisExpr21, ChgFlgLast11)
        Dim ThisExpr22 As [Boolean] = CBool(T59in_Passing_In_Reference_Direction.GetLatchedValue())
        ChgFlg6 = EvalTrigger(ThisExpr22, ChgFlgLast6)
        Dim ThisExpr23 As [Boolean] = CBool(T61in_Passing_Without_Direction.GetLatchedValue())
        ChgFlg22 = EvalTrigger(ThisExpr23, ChgFlgLast22)
        ' Starts the batch with no state marked as touched.
        OperatedStates = ""
        ' Twenty-four calls, one per change-guarded transition, each taking at most one
        ' transition, while OperatedStates stops a state from moving twice. Example: in NOT_PASSED
        ' with T59 and D63 rising together, call 1 goes to PASSED_IN_REFERENCE_DIRECTION. Call 2
        ' exits monitoring, stopping that timer, and enters TECHNICALLY_DISTURBED. The remaining
        ' calls find nothing enabled.
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        RtsRunToCompletion(Retval, True)
        ' Stores this pass's values so the next pass detects only new rising edges. They are
        ' stored before the masked replay below, which works on the flags rather than on these
        ' values.
        ChgFlgLast9 = ThisExpr
        ChgFlgLast3 = ThisExpr1
        ChgFlgLast5 = ThisExpr2
        ChgFlgLast10 = ThisExpr3
        ChgFlgLast7 = ThisExpr4
        ChgFlgLast15 = ThisExpr5
        ChgFlgLast14 = ThisExpr6
        ChgFlgLast2 = ThisExpr7
        ChgFlgLast4 = ThisExpr8
        ChgFlgLast24 = ThisExpr9
        ChgFlgLast16 = ThisExpr10
        ChgFlgLast23 = ThisExpr11
        ChgFlgLast17 = ThisExpr12
        ChgFlgLast13 = ThisExpr13
        ChgFlgLast19 = ThisExpr14
        ChgFlgLast1 = ThisExpr15
        ChgFlgLast18 = ThisExpr16
        ChgFlgLast8 = ThisExpr17
        ChgFlgLast12 = ThisExpr18
        ChgFlgLast21 = ThisExpr19
        ChgFlgLast20 = ThisExpr20
        ChgFlgLast11 = ThisExpr21
        ChgFlgLast6 = ThisExpr22
        ChgFlgLast22 = ThisExpr23
        ' Loops while any input port's Decrement returns True.
        While DecrementInPorts()
            ' First read of all 24 guards with the input ports masked, giving the Oip*v values.
            MaskInPorts(True)
            Dim Oip1v As Boolean = CBool(T59in_Passing_In_Reference_Direction.GetLatchedValue())
            Dim Oip2v As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "INITIALISING"
            Dim Oip3v As Boolean = D63in_Critical_Failure_TDP.GetLatchedValue()
            Dim Oip4v As Boolean = T60in_Passing_Against_Reference_Direction.GetLatchedValue() Or T62in_Receiving_An_Undefined_Pattern.GetLatchedValue()
            Dim Oip5v As Boolean = CBool(T60in_Passing_Against_Reference_Direction.GetLatchedValue())
            Dim Oip6v As Boolean = CBool(T59in_Passing_In_Reference_Direction.GetLatchedValue())
            Dim Oip7v As Boolean = CBool(T60in_Passing_Against_Reference_Direction.GetLatchedValue())
            Dim Oip8v As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE"
            Dim Oip9v As Boolean = (d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING") Or (d51out_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE")
            Dim Oip10v As Boolean = Not D63in_Critical_Failure_TDP.GetLatchedValue()
            Dim Oip11v As Boolean = CBool(T60in_Passing_Against_Reference_Direction.GetLatchedValue())
            Dim Oip12v As Boolean = CBool(T61in_Passing_Without_Direction.GetLatchedValue())
            Dim Oip13v As Boolean = Not D63in_Critical_Failure_TDP.GetLatchedValue()
            Dim Oip14v As Boolean = CBool(T59in_Passing_In_Reference_Direction.GetLatchedValue())
            Dim Oip15v As Boolean = CBool(T61in_Passing_Without_Direction.GetLatchedValue())
            Dim Oip16v As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING"
            Dim Oip17v As Boolean = D63in_Critical_Failure_TDP.GetLatchedValue()
            Dim Oip18v As Boolean = CBool(T62in_Receiving_An_Undefined_Pattern.GetLatchedValue())
            Dim Oip19v As Boolean = CBool(T60in_Passing_Against_Reference_Direction.GetLatchedValue())
            Dim Oip20v As Boolean = T61in_Passing_Without_Direction.GetLatchedValue() Or T62in_Receiving_An_Undefined_Pattern.GetLatchedValue()
            Dim Oip21v As Boolean = CBool(T62in_Receiving_An_Undefined_Pattern.GetLatchedValue())
            Dim Oip22v As Boolean = T59in_Passing_In_Reference_Direction.GetLatchedValue() Or T62in_Receiving_An_Undefined_Pattern.GetLatchedValue()
            Dim Oip23v As Boolean = CBool(T59in_Passing_In_Reference_Direction.GetLatchedValue())
            Dim Oip24v As Boolean = CBool(T61in_Passing_Without_Direction.GetLatchedValue())
            ' Second read with masking off, giving the Oip* values. Oip k is the same expression
            ' as ThisExpr k-1 (Oip1 is ThisExpr).
            MaskInPorts(False)
            Dim Oip1 As Boolean = CBool(T59in_Passing_In_Reference_Direction.GetLatchedValue())
            Dim Oip2 As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "INITIALISING"
            Dim Oip3 As Boolean = D63in_Critical_Failure_TDP.GetLatchedValue()
            Dim Oip4 As Boolean = T60in_Passing_Against_Reference_Direction.GetLatchedValue() Or T62in_Receiving_An_Undefined_Pattern.GetLatchedValue()
            Dim Oip5 As Boolean = CBool(T60in_Passing_Against_Reference_Direction.GetLatchedValue())
            Dim Oip6 As Boolean = CBool(T59in_Passing_In_Reference_Direction.GetLatchedValue())
            Dim Oip7 As Boolean = CBool(T60in_Passing_Against_Reference_Direction.GetLatchedValue())
            Dim Oip8 As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE"
            Dim Oip9 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING") Or (d51out_EST_EfeS_State.GetLatchedValue() = "NO_OPERATING_VOLTAGE")
            Dim Oip10 As Boolean = Not D63in_Critical_Failure_TDP.GetLatchedValue()
            Dim Oip11 As Boolean = CBool(T60in_Passing_Against_Reference_Direction.GetLatchedValue())
            Dim Oip12 As Boolean = CBool(T61in_Passing_Without_Direction.GetLatchedValue())
            Dim Oip13 As Boolean = Not D63in_Critical_Failure_TDP.GetLatchedValue()
            Dim Oip14 As Boolean = CBool(T59in_Passing_In_Reference_Direction.GetLatchedValue())
            Dim Oip15 As Boolean = CBool(T61in_Passing_Without_Direction.GetLatchedValue())
            Dim Oip16 As Boolean = d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING"
            Dim Oip17 As Boolean = D63in_Critical_Failure_TDP.GetLatchedValue()
            Dim Oip18 As Boolean = CBool(T62in_Receiving_An_Undefined_Pattern.GetLatchedValue())
            Dim Oip19 As Boolean = CBool(T60in_Passing_Against_Reference_Direction.GetLatchedValue())
            Dim Oip20 As Boolean = T61in_Passing_Without_Direction.GetLatchedValue() Or T62in_Receiving_An_Undefined_Pattern.GetLatchedValue()
            Dim Oip21 As Boolean = CBool(T62in_Receiving_An_Undefined_Pattern.GetLatchedValue())
            Dim Oip22 As Boolean = T59in_Passing_In_Reference_Direction.GetLatchedValue() Or T62in_Receiving_An_Undefined_Pattern.GetLatchedValue()
            Dim Oip23 As Boolean = CBool(T59in_Passing_In_Reference_Direction.GetLatchedValue())
            Dim Oip24 As Boolean = CBool(T61in_Passing_Without_Direction.GetLatchedValue())
            ' Snapshot of the flags at the start of this iteration. The blocks below test the
            ' snapshot, so one block clearing the live flags does not stop a later block in the
            ' same iteration. On a later iteration the snapshot holds what the previous one left:
            ' if any block fired, only the flag of the last block that fired is still set.
            Dim LocChgFlg9 As Boolean = ChgFlg9
            Dim LocChgFlg3 As Boolean = ChgFlg3
            Dim LocChgFlg5 As Boolean = ChgFlg5
            Dim LocChgFlg10 As Boolean = ChgFlg10
            Dim LocChgFlg7 As Boolean = ChgFlg7
            Dim LocChgFlg15 As Boolean = ChgFlg15
            Dim LocChgFlg14 As Boolean = ChgFlg14
            Dim LocChgFlg2 As Boolean = ChgFlg2
            Dim LocChgFlg4 As Boolean = ChgFlg4
            Dim LocChgFlg24 As Boolean = ChgFlg24
            Dim LocChgFlg16 As Boolean = ChgFlg16
            Dim LocChgFlg23 As Boolean = ChgFlg23
            Dim LocChgFlg17 As Boolean = ChgFlg17
            Dim LocChgFlg13 As Boolean = ChgFlg13
            Dim LocChgFlg19 As Boolean = ChgFlg19
            Dim LocChgFlg1 As Boolean = ChgFlg1
            Dim LocChgFlg18 As Boolean = ChgFlg18
            Dim LocChgFlg8 As Boolean = ChgFlg8
            Dim LocChgFlg12 As Boolean = ChgFlg12
            Dim LocChgFlg21 As Boolean = ChgFlg21
            Dim LocChgFlg20 As Boolean = ChgFlg20
            Dim LocChgFlg11 As Boolean = ChgFlg11
            Dim LocChgFlg6 As Boolean = ChgFlg6
            Dim LocChgFlg22 As Boolean = ChgFlg22
            ' Replay for flag 9. If its edge was set and the guard reads True unmasked but False
            ' masked, flag 9 becomes the only set flag, OperatedStates is cleared and one step
            ' runs, so only the transition guarded by flag 9 can fire. The next 23 blocks do the
            ' same for the other flags, pairing LocChgFlgN with the Oip index in ThisExpr order.
            If LocChgFlg9 And Oip1 And Not Oip1v Then
                ChgFlg9 = True
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 3 replay: the boot wait moves to OPERATIONAL on INITIALISING.
            If LocChgFlg3 And Oip2 And Not Oip2v Then
                ChgFlg9 = False
                ChgFlg3 = True
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 5 replay: critical failure in with-direction monitoring.
            If LocChgFlg5 And Oip3 And Not Oip3v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = True
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 10 replay: restart of the against-direction hold.
            If LocChgFlg10 And Oip4 And Not Oip4v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = True
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 7 replay: NOT_PASSED to the against-direction report.
            If LocChgFlg7 And Oip5 And Not Oip5v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = True
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 15 replay: with-direction wait to the in-direction report.
            If LocChgFlg15 And Oip6 And Not Oip6v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = True
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 14 replay: OPERATIONALLY_DISTURBED to the against-direction report.
            If LocChgFlg14 And Oip7 And Not Oip7v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = True
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 2 replay: NOT_FAILED into fallback.
            If LocChgFlg2 And Oip8 And Not Oip8v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = True
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 4 replay: reboot from OPERATIONAL.
            If LocChgFlg4 And Oip9 And Not Oip9v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = True
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 24 replay: without-direction recovery from a technical disturbance.
            If LocChgFlg24 And Oip10 And Not Oip10v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = True
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 16 replay: with-direction wait to the against-direction report.
            If LocChgFlg16 And Oip11 And Not Oip11v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = True
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 23 replay: without-direction wait to PASSED.
            If LocChgFlg23 And Oip12 And Not Oip12v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = True
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 17 replay: with-direction recovery from a technical disturbance.
            If LocChgFlg17 And Oip13 And Not Oip13v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = True
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 13 replay: OPERATIONALLY_DISTURBED to the in-direction report.
            If LocChgFlg13 And Oip14 And Not Oip14v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = True
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 19 replay: NOT_PASSED_1 to PASSED.
            If LocChgFlg19 And Oip15 And Not Oip15v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = True
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 1 replay: out of fallback on BOOTING.
            If LocChgFlg1 And Oip16 And Not Oip16v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = True
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 18 replay: critical failure in without-direction monitoring.
            If LocChgFlg18 And Oip17 And Not Oip17v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = True
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 8 replay: NOT_PASSED to the with-direction wait.
            If LocChgFlg8 And Oip18 And Not Oip18v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = True
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 12 replay: in-direction report to the against-direction report.
            If LocChgFlg12 And Oip19 And Not Oip19v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = True
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 21 replay: restart of the PASSED hold.
            If LocChgFlg21 And Oip20 And Not Oip20v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = True
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 20 replay: NOT_PASSED_1 to the without-direction wait.
            If LocChgFlg20 And Oip21 And Not Oip21v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = True
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 11 replay: restart of the in-direction hold.
            If LocChgFlg11 And Oip22 And Not Oip22v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = True
                ChgFlg6 = False
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 6 replay: NOT_PASSED to the in-direction report.
            If LocChgFlg6 And Oip23 And Not Oip23v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = True
                ChgFlg22 = False
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
            ' Flag 22 replay: OPERATIONALLY_DISTURBED_1 to PASSED.
            If LocChgFlg22 And Oip24 And Not Oip24v Then
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg15 = False
                ChgFlg14 = False
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg24 = False
                ChgFlg16 = False
                ChgFlg23 = False
                ChgFlg17 = False
                ChgFlg13 = False
                ChgFlg19 = False
                ChgFlg1 = False
                ChgFlg18 = False
                ChgFlg8 = False
                ChgFlg12 = False
                ChgFlg21 = False
                ChgFlg20 = False
                ChgFlg11 = False
                ChgFlg6 = False
                ChgFlg22 = True
                OperatedStates = ""
                RtsRunToCompletion(Retval, True)
            End If
        End While
        ' Leaves no edge flag set once the pass is over.
        ChgFlg9 = False
        ChgFlg3 = False
        ChgFlg5 = False
        ChgFlg10 = False
        ChgFlg7 = False
        ChgFlg15 = False
        ChgFlg14 = False
        ChgFlg2 = False
        ChgFlg4 = False
        ChgFlg24 = False
        ChgFlg16 = False
        ChgFlg23 = False
        ChgFlg17 = False
        ChgFlg13 = False
        ChgFlg19 = False
        ChgFlg1 = False
        ChgFlg18 = False
        ChgFlg8 = False
        ChgFlg12 = False
        ChgFlg21 = False
        ChgFlg20 = False
        ChgFlg11 = False
        ChgFlg6 = False
        ChgFlg22 = False
    End Sub

#Region "Helper Functions"

    ''' <summary>
    ''' Rising-edge test that is True only for a change from False to True. Example: last False and
    ''' now True gives True, while True then True, or True then False, gives False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        Dim RetVal As Boolean = False
        If ExprValue And Not LastExprValue Then
            RetVal = True
        End If
        Return RetVal
    End Function

    ''' <summary>
    ''' Applies Mask(What) to all nine input ports; the two output ports are left as they are.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)

        d51out_EST_EfeS_State.Mask(What)
        D55in_Con_t_TDP_Delay.Mask(What)
        D56in_Con_TDP_Without_Direction.Mask(What)
        D58_Con_t_TDP_Undefined_Delay.Mask(What)
        D63in_Critical_Failure_TDP.Mask(What)
        T59in_Passing_In_Reference_Direction.Mask(What)
        T60in_Passing_Against_Reference_Direction.Mask(What)
        T61in_Passing_Without_Direction.Mask(What)
        T62in_Receiving_An_Undefined_Pattern.Mask(What)
    End Sub

    ''' <summary>
    ''' Calls Decrement on all nine input ports and returns True if any of them returned True. Or,
    ''' unlike OrElse, evaluates both operands, so every port is decremented on each call even after
    ''' one has returned True.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        Dim retval As Boolean = False

        retval = retval Or d51out_EST_EfeS_State.Decrement()
        retval = retval Or D55in_Con_t_TDP_Delay.Decrement()
        retval = retval Or D56in_Con_TDP_Without_Direction.Decrement()
        retval = retval Or D58_Con_t_TDP_Undefined_Delay.Decrement()
        retval = retval Or D63in_Critical_Failure_TDP.Decrement()
        retval = retval Or T59in_Passing_In_Reference_Direction.Decrement()
        retval = retval Or T60in_Passing_Against_Reference_Direction.Decrement()
        retval = retval Or T61in_Passing_Without_Direction.Decrement()
        retval = retval Or T62in_Receiving_An_Undefined_Pattern.Decrement()

        Return retval
    End Function

#End Region

End Class
End Namespace
