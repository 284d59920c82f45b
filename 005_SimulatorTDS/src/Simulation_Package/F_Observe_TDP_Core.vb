' Advances F_Observe_TDP through simulated time and turns input changes into state transitions.
' SMQueueStep is the external entry point: on its first call it completes the start-up, then it
' dispatches queued messages. SMStep then steps the five timers and fires those that elapsed, and
' RunChangeEvents turns rising edges of the input-port conditions into 24 change flags.
' RtsRunToCompletion acts on those flags. OperatedStates, cleared before each pass, and the
' ChgFlg/ChgFlgLast pairs are the state shared with the transition code. Afterwards the ports are
' scanned and single flags are replayed wherever masked and unmasked readings differ.
Imports SMSupport

Namespace Simulation_Package
Partial Public Class F_Observe_TDP

#Region "State and time advance management according to ADE's core"

    '1) Step the state
    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
        ' This is the upper bound on the returned time-to-live. For example, if the timers report
        ' 2.0 and 5.5 and the others report more, TTL becomes 2.0. If every timer reports at least
        ' 10000.0, TTL is 10000.0.
        Dim TimeBound As Duration = 10000.0

        ' Entry actions that start timers during this step use this field as their start time.
        CurrentTime = NewCurrentTime


        ' All five timers are advanced to the new time before any is checked, so every HasElapsed
        ' test below sees the same instant.
        RtsAttPASSED_AGAINST_REFERENCE_DIRECTION_Timer1.TStep(CurrentTime)


        RtsAttPASSED_IN_REFERENCE_DIRECTION_Timer1.TStep(CurrentTime)


        RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1.TStep(CurrentTime)


        RtsAttPASSED_Timer1.TStep(CurrentTime)


        RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1.TStep(CurrentTime)


        ' Elapsed timers are handled in this fixed order. Each callback stops its timer again and
        ' runs its transition under RtsBusy before the next timer is checked.
        If RtsAttPASSED_AGAINST_REFERENCE_DIRECTION_Timer1.HasElapsed Then
            RtsAttPASSED_AGAINST_REFERENCE_DIRECTION_Timer1.TStop()
            Call RtsPASSED_AGAINST_REFERENCE_DIRECTION_Timer1_CallBack(Me)

        End If

        If RtsAttPASSED_IN_REFERENCE_DIRECTION_Timer1.HasElapsed Then
            RtsAttPASSED_IN_REFERENCE_DIRECTION_Timer1.TStop()
            Call RtsPASSED_IN_REFERENCE_DIRECTION_Timer1_CallBack(Me)

        End If

        If RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1.HasElapsed Then
            RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1.TStop()
            Call RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1_CallBack(Me)

        End If

        If RtsAttPASSED_Timer1.HasElapsed Then
            RtsAttPASSED_Timer1.TStop()
            Call RtsPASSED_Timer1_CallBack(Me)

        End If

        If RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1.HasElapsed Then
            RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1.TStop()
            Call RtsWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1_CallBack(Me)

        End If


        ' TTL is taken after the callbacks, so it reflects the timers as they stand once the
        ' expired ones have been stopped.
        TimeBound = Duration.MinOf(TimeBound, RtsAttPASSED_AGAINST_REFERENCE_DIRECTION_Timer1.TimeToLive())


        TimeBound = Duration.MinOf(TimeBound, RtsAttPASSED_IN_REFERENCE_DIRECTION_Timer1.TimeToLive())


        TimeBound = Duration.MinOf(TimeBound, RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1.TimeToLive())


        TimeBound = Duration.MinOf(TimeBound, RtsAttPASSED_Timer1.TimeToLive())


        TimeBound = Duration.MinOf(TimeBound, RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1.TimeToLive())


        ' Returned through ByRef, so the caller learns how far it may advance before the next
        ' timer needs a step.
        TTL = TimeBound

    End Sub


    '2) Step the state machine
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)

        'Start up
        If Not SMStarted Then
            ' Start-up runs RtsRunToCompletion with change events off until it reports no
            ' transition. Only the initial entry can fire then, so the loop runs twice and leaves
            ' the machine in WAITING_FOR_FINISHED_BOOTING. SMStarted keeps the loop from running
            ' again.
            Dim Completed As Boolean = True
            While Completed
                RtsRunToCompletion(Completed, False)
            End While
            SMStarted = True
        End If

        'Run top of queue
        Dim Queue As SMQueue = Me.GetQueue
        ' Queued messages are dispatched before timers and change events in every step.
        Queue.DispatchAllExisting(Me)
        ' The CurrentTime parameter shadows the field of the same name, and SMStep copies it into
        ' the field. Timer expiries are handled before change events. Within one step, a hold
        ' timer can return the machine to NOT_PASSED, and a passing edge found by RunChangeEvents
        ' can then move it on again.
        SMStep(CurrentTime, TTL)

        'Process any changed events
        RunChangeEvents()

    End Sub

    '3) Change Events (runs after step state)
    Public Sub RunChangeEvents()

        ' Receives each RtsRunToCompletion result. The passes below call it a fixed number of
        ' times rather than looping on the result.
        Dim ProgressInside As Boolean = False

        'Compute trigger state
        Dim NewTrigger9 As Boolean = T59in_Passing_In_Reference_Direction.GetLatchedValue
        ' Each flag is an edge of its condition against the value stored at the end of the
        ' previous pass, so a condition that stays True fires once. Several flags share one
        ' expression (6, 9, 13 and 15 all read T59) because each belongs to a different
        ' transition. Only the transition whose source state is active can act.
        ChgFlg9 = EvalTrigger(NewTrigger9, ChgFlgLast9)


        'Compute trigger state
        Dim NewTrigger3 As Boolean = d51out_EST_EfeS_State.GetLatchedValue = "INITIALISING"
        ' ChgFlg3 ends WAITING_FOR_FINISHED_BOOTING.
        ChgFlg3 = EvalTrigger(NewTrigger3, ChgFlgLast3)


        'Compute trigger state
        Dim NewTrigger5 As Boolean = D63in_Critical_Failure_TDP.GetLatchedValue
        ' ChgFlg5 is the failure rising, used only while MONITORING_TDP_WITH_DIRECTION.
        ChgFlg5 = EvalTrigger(NewTrigger5, ChgFlgLast5)


        'Compute trigger state
        Dim NewTrigger10 As Boolean = T60in_Passing_Against_Reference_Direction.GetLatchedValue Or T62in_Receiving_An_Undefined_Pattern.GetLatchedValue
        ' This is an edge of the OR, not of either input. If T62 is already True, a later rise of
        ' T60 gives no ChgFlg10 edge.
        ChgFlg10 = EvalTrigger(NewTrigger10, ChgFlgLast10)


        'Compute trigger state
        Dim NewTrigger7 As Boolean = T60in_Passing_Against_Reference_Direction.GetLatchedValue
        ChgFlg7 = EvalTrigger(NewTrigger7, ChgFlgLast7)


        'Compute trigger state
        Dim NewTrigger15 As Boolean = T59in_Passing_In_Reference_Direction.GetLatchedValue
        ChgFlg15 = EvalTrigger(NewTrigger15, ChgFlgLast15)


        'Compute trigger state
        Dim NewTrigger14 As Boolean = T60in_Passing_Against_Reference_Direction.GetLatchedValue
        ChgFlg14 = EvalTrigger(NewTrigger14, ChgFlgLast14)


        'Compute trigger state
        Dim NewTrigger2 As Boolean = d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE"
        ' ChgFlg2 takes NOT_FAILED to FALLBACK_MODE.
        ChgFlg2 = EvalTrigger(NewTrigger2, ChgFlgLast2)


        'Compute trigger state
        Dim NewTrigger4 As Boolean = d51out_EST_EfeS_State.GetLatchedValue = "BOOTING" Or d51out_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE"
        ' This is an edge of the OR. A change from "BOOTING" directly to "NO_OPERATING_VOLTAGE"
        ' keeps the condition True and gives no edge.
        ChgFlg4 = EvalTrigger(NewTrigger4, ChgFlgLast4)


        'Compute trigger state
        Dim NewTrigger24 As Boolean = Not D63in_Critical_Failure_TDP.GetLatchedValue
        ' This is the negated failure input, so its edge is the failure falling from True to
        ' False, which releases TECHNICALLY_DISTURBED_1. ChgFlg17 below carries the same
        ' expression for the directed branch.
        ChgFlg24 = EvalTrigger(NewTrigger24, ChgFlgLast24)


        'Compute trigger state
        Dim NewTrigger16 As Boolean = T60in_Passing_Against_Reference_Direction.GetLatchedValue
        ChgFlg16 = EvalTrigger(NewTrigger16, ChgFlgLast16)


        'Compute trigger state
        Dim NewTrigger23 As Boolean = T61in_Passing_Without_Direction.GetLatchedValue
        ChgFlg23 = EvalTrigger(NewTrigger23, ChgFlgLast23)


        'Compute trigger state
        Dim NewTrigger17 As Boolean = Not D63in_Critical_Failure_TDP.GetLatchedValue
        ChgFlg17 = EvalTrigger(NewTrigger17, ChgFlgLast17)


        'Compute trigger state
        Dim NewTrigger13 As Boolean = T59in_Passing_In_Reference_Direction.GetLatchedValue
        ChgFlg13 = EvalTrigger(NewTrigger13, ChgFlgLast13)


        'Compute trigger state
        Dim NewTrigger19 As Boolean = T61in_Passing_Without_Direction.GetLatchedValue
        ChgFlg19 = EvalTrigger(NewTrigger19, ChgFlgLast19)


        'Compute trigger state
        Dim NewTrigger1 As Boolean = d51out_EST_EfeS_State.GetLatchedValue = "BOOTING"
        ' ChgFlg1 shares "BOOTING" with ChgFlg4, but acts only from FALLBACK_MODE.
        ChgFlg1 = EvalTrigger(NewTrigger1, ChgFlgLast1)


        'Compute trigger state
        Dim NewTrigger18 As Boolean = D63in_Critical_Failure_TDP.GetLatchedValue
        ' ChgFlg18 is the same failure edge as ChgFlg5, for the branch without direction.
        ChgFlg18 = EvalTrigger(NewTrigger18, ChgFlgLast18)


        'Compute trigger state
        Dim NewTrigger8 As Boolean = T62in_Receiving_An_Undefined_Pattern.GetLatchedValue
        ChgFlg8 = EvalTrigger(NewTrigger8, ChgFlgLast8)


        'Compute trigger state
        Dim NewTrigger12 As Boolean = T60in_Passing_Against_Reference_Direction.GetLatchedValue
        ChgFlg12 = EvalTrigger(NewTrigger12, ChgFlgLast12)


        'Compute trigger state
        Dim NewTrigger21 As Boolean = T61in_Passing_Without_Direction.GetLatchedValue Or T62in_Receiving_An_Undefined_Pattern.GetLatchedValue
        ' This OR edge drives the self re-entry of PASSED. As with ChgFlg10, an input already True
        ' masks a rise of the other.
        ChgFlg21 = EvalTrigger(NewTrigger21, ChgFlgLast21)


        'Compute trigger state
        Dim NewTrigger20 As Boolean = T62in_Receiving_An_Undefined_Pattern.GetLatchedValue
        ChgFlg20 = EvalTrigger(NewTrigger20, ChgFlgLast20)


        'Compute trigger state
        Dim NewTrigger11 As Boolean = T59in_Passing_In_Reference_Direction.GetLatchedValue Or T62in_Receiving_An_Undefined_Pattern.GetLatchedValue
        ' ChgFlg11 is the OR edge for the self re-entry of PASSED_IN_REFERENCE_DIRECTION.
        ChgFlg11 = EvalTrigger(NewTrigger11, ChgFlgLast11)


        'Compute trigger state
        Dim NewTrigger6 As Boolean = T59in_Passing_In_Reference_Direction.GetLatchedValue
        ChgFlg6 = EvalTrigger(NewTrigger6, ChgFlgLast6)


        'Compute trigger state
        Dim NewTrigger22 As Boolean = T61in_Passing_Without_Direction.GetLatchedValue
        ChgFlg22 = EvalTrigger(NewTrigger22, ChgFlgLast22)

        ' Cleared once before the main pass, so every state entered or left during the pass blocks
        ' further change-event transitions out of it until the next clearing.
        OperatedStates = ""


        ' There are twenty-four calls, one per change flag. Each makes at most one transition, and
        ' the flags do not change between calls, so chained transitions complete within this pass.
        ' For example, NOT_PASSED moves to PASSED_IN_REFERENCE_DIRECTION, then MONITORING is left
        ' on a failure edge. At most 24 transitions happen per pass.
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)
        RtsRunToCompletion(ProgressInside, True)

        'Store this trigger state for next step
        ChgFlgLast9 = NewTrigger9
        ChgFlgLast3 = NewTrigger3
        ChgFlgLast5 = NewTrigger5
        ChgFlgLast10 = NewTrigger10
        ChgFlgLast7 = NewTrigger7
        ChgFlgLast15 = NewTrigger15
        ChgFlgLast14 = NewTrigger14
        ChgFlgLast2 = NewTrigger2
        ChgFlgLast4 = NewTrigger4
        ChgFlgLast24 = NewTrigger24
        ChgFlgLast16 = NewTrigger16
        ChgFlgLast23 = NewTrigger23
        ChgFlgLast17 = NewTrigger17
        ChgFlgLast13 = NewTrigger13
        ChgFlgLast19 = NewTrigger19
        ChgFlgLast1 = NewTrigger1
        ChgFlgLast18 = NewTrigger18
        ChgFlgLast8 = NewTrigger8
        ChgFlgLast12 = NewTrigger12
        ChgFlgLast21 = NewTrigger21
        ChgFlgLast20 = NewTrigger20
        ChgFlgLast11 = NewTrigger11
        ChgFlgLast6 = NewTrigger6
        ChgFlgLast22 = NewTrigger22

        ' Runs while any port's Decrement reports True. Each iteration reads every condition with
        ' the ports masked and then unmasked. A flag is replayed when it was set, its condition is
        ' True unmasked and False masked. After an iteration the live flags hold only the last
        ' replayed flag, so in the next iteration at most that one can be replayed again.
        While DecrementInPorts()

            'Mask all ports
            MaskInPorts(True)


            'Compute trigger state with masked ports
            Dim MaskedTrigger9 As Boolean = T59in_Passing_In_Reference_Direction.GetLatchedValue
            ' The masked readings use the same expressions as the main pass. They must stay in
            ' step with the NewTrigger and UnmaskedTrigger lines.
            Dim MaskedTrigger3 As Boolean = d51out_EST_EfeS_State.GetLatchedValue = "INITIALISING"
            Dim MaskedTrigger5 As Boolean = D63in_Critical_Failure_TDP.GetLatchedValue
            Dim MaskedTrigger10 As Boolean = T60in_Passing_Against_Reference_Direction.GetLatchedValue Or T62in_Receiving_An_Undefined_Pattern.GetLatchedValue
            Dim MaskedTrigger7 As Boolean = T60in_Passing_Against_Reference_Direction.GetLatchedValue
            Dim MaskedTrigger15 As Boolean = T59in_Passing_In_Reference_Direction.GetLatchedValue
            Dim MaskedTrigger14 As Boolean = T60in_Passing_Against_Reference_Direction.GetLatchedValue
            Dim MaskedTrigger2 As Boolean = d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE"
            Dim MaskedTrigger4 As Boolean = d51out_EST_EfeS_State.GetLatchedValue = "BOOTING" Or d51out_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE"
            Dim MaskedTrigger24 As Boolean = Not D63in_Critical_Failure_TDP.GetLatchedValue
            Dim MaskedTrigger16 As Boolean = T60in_Passing_Against_Reference_Direction.GetLatchedValue
            Dim MaskedTrigger23 As Boolean = T61in_Passing_Without_Direction.GetLatchedValue
            Dim MaskedTrigger17 As Boolean = Not D63in_Critical_Failure_TDP.GetLatchedValue
            Dim MaskedTrigger13 As Boolean = T59in_Passing_In_Reference_Direction.GetLatchedValue
            Dim MaskedTrigger19 As Boolean = T61in_Passing_Without_Direction.GetLatchedValue
            Dim MaskedTrigger1 As Boolean = d51out_EST_EfeS_State.GetLatchedValue = "BOOTING"
            Dim MaskedTrigger18 As Boolean = D63in_Critical_Failure_TDP.GetLatchedValue
            Dim MaskedTrigger8 As Boolean = T62in_Receiving_An_Undefined_Pattern.GetLatchedValue
            Dim MaskedTrigger12 As Boolean = T60in_Passing_Against_Reference_Direction.GetLatchedValue
            Dim MaskedTrigger21 As Boolean = T61in_Passing_Without_Direction.GetLatchedValue Or T62in_Receiving_An_Undefined_Pattern.GetLatchedValue
            Dim MaskedTrigger20 As Boolean = T62in_Receiving_An_Undefined_Pattern.GetLatchedValue
            Dim MaskedTrigger11 As Boolean = T59in_Passing_In_Reference_Direction.GetLatchedValue Or T62in_Receiving_An_Undefined_Pattern.GetLatchedValue
            Dim MaskedTrigger6 As Boolean = T59in_Passing_In_Reference_Direction.GetLatchedValue
            Dim MaskedTrigger22 As Boolean = T61in_Passing_Without_Direction.GetLatchedValue

            ' The ports are unmasked again before the unmasked reads, so the loop always ends with
            ' the ports unmasked.
            MaskInPorts(False)


            'Compute trigger state with unmasked ports
            Dim UnmaskedTrigger9 As Boolean = T59in_Passing_In_Reference_Direction.GetLatchedValue
            Dim UnmaskedTrigger3 As Boolean = d51out_EST_EfeS_State.GetLatchedValue = "INITIALISING"
            Dim UnmaskedTrigger5 As Boolean = D63in_Critical_Failure_TDP.GetLatchedValue
            Dim UnmaskedTrigger10 As Boolean = T60in_Passing_Against_Reference_Direction.GetLatchedValue Or T62in_Receiving_An_Undefined_Pattern.GetLatchedValue
            Dim UnmaskedTrigger7 As Boolean = T60in_Passing_Against_Reference_Direction.GetLatchedValue
            Dim UnmaskedTrigger15 As Boolean = T59in_Passing_In_Reference_Direction.GetLatchedValue
            Dim UnmaskedTrigger14 As Boolean = T60in_Passing_Against_Reference_Direction.GetLatchedValue
            Dim UnmaskedTrigger2 As Boolean = d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE"
            Dim UnmaskedTrigger4 As Boolean = d51out_EST_EfeS_State.GetLatchedValue = "BOOTING" Or d51out_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE"
            Dim UnmaskedTrigger24 As Boolean = Not D63in_Critical_Failure_TDP.GetLatchedValue
            Dim UnmaskedTrigger16 As Boolean = T60in_Passing_Against_Reference_Direction.GetLatchedValue
            Dim UnmaskedTrigger23 As Boolean = T61in_Passing_Without_Direction.GetLatchedValue
            Dim UnmaskedTrigger17 As Boolean = Not D63in_Critical_Failure_TDP.GetLatchedValue
            Dim UnmaskedTrigger13 As Boolean = T59in_Passing_In_Reference_Direction.GetLatchedValue
            Dim UnmaskedTrigger19 As Boolean = T61in_Passing_Without_Direction.GetLatchedValue
            Dim UnmaskedTrigger1 As Boolean = d51out_EST_EfeS_State.GetLatchedValue = "BOOTING"
            Dim UnmaskedTrigger18 As Boolean = D63in_Critical_Failure_TDP.GetLatchedValue
            Dim UnmaskedTrigger8 As Boolean = T62in_Receiving_An_Undefined_Pattern.GetLatchedValue
            Dim UnmaskedTrigger12 As Boolean = T60in_Passing_Against_Reference_Direction.GetLatchedValue
            Dim UnmaskedTrigger21 As Boolean = T61in_Passing_Without_Direction.GetLatchedValue Or T62in_Receiving_An_Undefined_Pattern.GetLatchedValue
            Dim UnmaskedTrigger20 As Boolean = T62in_Receiving_An_Undefined_Pattern.GetLatchedValue
            Dim UnmaskedTrigger11 As Boolean = T59in_Passing_In_Reference_Direction.GetLatchedValue Or T62in_Receiving_An_Undefined_Pattern.GetLatchedValue
            Dim UnmaskedTrigger6 As Boolean = T59in_Passing_In_Reference_Direction.GetLatchedValue
            Dim UnmaskedTrigger22 As Boolean = T61in_Passing_Without_Direction.GetLatchedValue

            'Remember the change flags before any event is processed
            Dim PrevFlg9 As Boolean = ChgFlg9
            ' The Prev values are read instead of the live flags, so a block that clears flags
            ' does not stop later blocks in the same iteration.
            Dim PrevFlg3 As Boolean = ChgFlg3
            Dim PrevFlg5 As Boolean = ChgFlg5
            Dim PrevFlg10 As Boolean = ChgFlg10
            Dim PrevFlg7 As Boolean = ChgFlg7
            Dim PrevFlg15 As Boolean = ChgFlg15
            Dim PrevFlg14 As Boolean = ChgFlg14
            Dim PrevFlg2 As Boolean = ChgFlg2
            Dim PrevFlg4 As Boolean = ChgFlg4
            Dim PrevFlg24 As Boolean = ChgFlg24
            Dim PrevFlg16 As Boolean = ChgFlg16
            Dim PrevFlg23 As Boolean = ChgFlg23
            Dim PrevFlg17 As Boolean = ChgFlg17
            Dim PrevFlg13 As Boolean = ChgFlg13
            Dim PrevFlg19 As Boolean = ChgFlg19
            Dim PrevFlg1 As Boolean = ChgFlg1
            Dim PrevFlg18 As Boolean = ChgFlg18
            Dim PrevFlg8 As Boolean = ChgFlg8
            Dim PrevFlg12 As Boolean = ChgFlg12
            Dim PrevFlg21 As Boolean = ChgFlg21
            Dim PrevFlg20 As Boolean = ChgFlg20
            Dim PrevFlg11 As Boolean = ChgFlg11
            Dim PrevFlg6 As Boolean = ChgFlg6
            Dim PrevFlg22 As Boolean = ChgFlg22

            ' Each block sets its own flag and clears the other 23, empties OperatedStates and
            ' runs one RtsRunToCompletion, so only this flag's transitions can fire. For example,
            ' PrevFlg9 True with T59 True unmasked and False masked replays ChgFlg9. That moves
            ' PASSED_AGAINST_REFERENCE_DIRECTION to PASSED_IN_REFERENCE_DIRECTION if that state is
            ' active.
            If PrevFlg9 And UnmaskedTrigger9 And Not MaskedTrigger9 Then

                'Specify which events have occured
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


                ' Cleared so the replay is not blocked by states recorded in the main pass or in
                ' an earlier replay.
                OperatedStates = ""

                ' A single call, so a replay makes at most one transition.
                RtsRunToCompletion(ProgressInside, True)


            End If

            ' Replays ChgFlg3 alone, which is boot completion from WAITING_FOR_FINISHED_BOOTING.
            If PrevFlg3 And UnmaskedTrigger3 And Not MaskedTrigger3 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            ' Replays the failure edge of the directed branch.
            If PrevFlg5 And UnmaskedTrigger5 And Not MaskedTrigger5 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            ' Replays the OR edge that re-enters PASSED_AGAINST_REFERENCE_DIRECTION and restarts
            ' its timer.
            If PrevFlg10 And UnmaskedTrigger10 And Not MaskedTrigger10 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            If PrevFlg7 And UnmaskedTrigger7 And Not MaskedTrigger7 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            If PrevFlg15 And UnmaskedTrigger15 And Not MaskedTrigger15 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            If PrevFlg14 And UnmaskedTrigger14 And Not MaskedTrigger14 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            ' Replays the move to FALLBACK_MODE. It is the only transition eligible in this call,
            ' so no inner transition can take precedence.
            If PrevFlg2 And UnmaskedTrigger2 And Not MaskedTrigger2 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            ' Replays the drop from OPERATIONAL back to the default entry of NOT_FAILED.
            If PrevFlg4 And UnmaskedTrigger4 And Not MaskedTrigger4 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            ' Replays the failure clearing in the branch without direction.
            If PrevFlg24 And UnmaskedTrigger24 And Not MaskedTrigger24 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            If PrevFlg16 And UnmaskedTrigger16 And Not MaskedTrigger16 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            If PrevFlg23 And UnmaskedTrigger23 And Not MaskedTrigger23 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            If PrevFlg17 And UnmaskedTrigger17 And Not MaskedTrigger17 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            If PrevFlg13 And UnmaskedTrigger13 And Not MaskedTrigger13 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            If PrevFlg19 And UnmaskedTrigger19 And Not MaskedTrigger19 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            ' Replays the return from FALLBACK_MODE.
            If PrevFlg1 And UnmaskedTrigger1 And Not MaskedTrigger1 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            If PrevFlg18 And UnmaskedTrigger18 And Not MaskedTrigger18 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            If PrevFlg8 And UnmaskedTrigger8 And Not MaskedTrigger8 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            If PrevFlg12 And UnmaskedTrigger12 And Not MaskedTrigger12 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            ' Replays the OR edge that re-enters PASSED.
            If PrevFlg21 And UnmaskedTrigger21 And Not MaskedTrigger21 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            If PrevFlg20 And UnmaskedTrigger20 And Not MaskedTrigger20 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            If PrevFlg11 And UnmaskedTrigger11 And Not MaskedTrigger11 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            If PrevFlg6 And UnmaskedTrigger6 And Not MaskedTrigger6 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

            If PrevFlg22 And UnmaskedTrigger22 And Not MaskedTrigger22 Then

                'Specify which events have occured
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

                RtsRunToCompletion(ProgressInside, True)


            End If

        End While

        'Clear trigger state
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

    ''' <summary>
    ''' Decides whether one guarded transition may fire. Change events must be active, the state id
    ''' plus '|' must be absent from OperatedStates, and the flag must be set. For example, with
    ''' change events on and the flag True, NOT_PASSED's branch is still refused once NOT_PASSED's
    ''' id has been recorded in this pass. With change events off the result is always False.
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
    ''' Detects a rising edge. False then True gives True; True then True, True then False, and
    ''' False then False give False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        Dim RetValue As Boolean = False

        If ExprValue And Not LastExprValue Then
            RetValue = True
        End If

        Return RetValue
    End Function

    'PDP Scanning ports
    Public Function DecrementInPorts() As Boolean
        ' VB's Or does not short-circuit, so Decrement is called on all nine ports every time, not
        ' just up to the first that returns True.
        Dim RetValue As Boolean = False

        RetValue = RetValue Or d51out_EST_EfeS_State.Decrement
        RetValue = RetValue Or D55in_Con_t_TDP_Delay.Decrement
        RetValue = RetValue Or D56in_Con_TDP_Without_Direction.Decrement
        RetValue = RetValue Or D58_Con_t_TDP_Undefined_Delay.Decrement
        RetValue = RetValue Or D63in_Critical_Failure_TDP.Decrement
        RetValue = RetValue Or T59in_Passing_In_Reference_Direction.Decrement
        RetValue = RetValue Or T60in_Passing_Against_Reference_Direction.Decrement
        RetValue = RetValue Or T61in_Passing_Without_Direction.Decrement
        RetValue = RetValue Or T62in_Receiving_An_Undefined_Pattern.Decrement
        Return RetValue
    End Function
    'PDP Masking ports
    Public Sub MaskInPorts(ByVal What As Boolean)

        ' Masks or unmasks all nine inputs together. RunChangeEvents reads every condition once in
        ' each mode.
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

    'Support for message queue management
    Public Overridable Function GetQueue() As SMQueue
        ' The queue that SMQueueStep dispatches from. A subclass can override this to supply a
        ' different queue.
        Return TheQueue
    End Function

#End Region


End Class
End Namespace
