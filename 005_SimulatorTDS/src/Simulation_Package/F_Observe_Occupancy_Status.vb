' Simulates an occupancy observer for a track section as a hierarchical state machine driven by a
' simulation framework. On its first call, each SMQueueStep performs the one-time initial
' transition. Every SMQueueStep then dispatches queued FC and DRFC messages, advances time and
' runs RunChangeEvents. RunChangeEvents turns rising edges on the wheel, pattern, failure,
' monitoring and EST_EfeS state inputs into trigger flags and feeds them through
' RtsRunToCompletion, which fires at most one transition per call, gated by SenseTrigger and by
' the OperatedStates record of states already entered or exited in the current batch. Inside
' OBSERVE_TVPS_STATUS, counts of entered and exited wheels give the filling level, while the
' active sub-state sets the occupancy status text, the passing reports and the last-wheel-out
' flag. Both state variables, the counters and the flags are shared by every path, and RtsBusy
' brackets initialisation and the FC and DRFC runs.
Imports System.ComponentModel
Imports SySimFWK
Imports SMSupport
Imports SMSupport.RtsBase
Imports SimSupport
Imports SimSupport.SimPrimitives

Namespace Simulation_Package
''' <summary>
''' The class implements SMQueued, so the framework reaches it through GetQueue and the nested
''' queue's DispatchOne; ToolboxItem(False) only keeps it out of the designer toolbox.
''' </summary>
<ToolboxItem(False)> _
Public Class F_Observe_Occupancy_Status
    Implements SMQueued

#Region " State Variables "
    ''' <summary>
    ''' Top-level state: FALLBACK_MODE, OBSERVE_TVPS_STATUS, TECHNICAL_DISTURBANCE,
    ''' WAITING_FOR_FINISH_BOOTING, or NotIn before the initial transition. SMGInitialize sets
    ''' NotIn, and only the unconditional initial rule in RtsRunToCompletion leaves it. After that,
    ''' only the four top-level RtsEnter_ methods and RtsSetAttributeValue assign it.
    ''' </summary>
    Private RtsCurrent_F_Observe_Occupancy_Status As RtsF_Observe_Occupancy_Status_States
    ''' <summary>
    ''' Sub-state inside OBSERVE_TVPS_STATUS, meaningful only while the top-level state is
    ''' OBSERVE_TVPS_STATUS. SMGInitialize starts it at NotIn and RtsExitSSOf_OBSERVE_TVPS_STATUS
    ''' puts it back to NotIn whenever the parent is left, so the sub-state rules in
    ''' RtsRunToCompletion cannot match after the parent has been exited.
    ''' </summary>
    Private RtsCurrent_OBSERVE_TVPS_STATUS As RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States
    ''' <summary>
    ''' Semaphore held while SMGInitialize resets the state variables and while RtsExecute_DRFC or
    ''' RtsExecute_FC run their transitions; RunChangeEvents and the first-step loop in SMQueueStep
    ''' do not take it.
    ''' </summary>
    Private RtsBusy As RtsSemaphore
#End Region

#Region " Trigger Variables "
    ''' <summary>
    ''' Trigger N pairs: ChgFlgLastN keeps the value the N-th trigger expression had when the
    ''' previous RunChangeEvents read it, and ChgFlgN is True only in a step where that expression
    ''' went from False to True. The number ties the expression built in RunChangeEvents to the
    ''' rules in RtsRunToCompletion that read the flag. Several numbers watch the same input;
    ''' wheel-out pulses feed 3, 8, 9, 12, 15, 17 and 24, so one pulse edge is offered to whichever
    ''' of those rules belongs to the current state, and the parent counting rule counts it as well.
    ''' </summary>
    Private ChgFlg3, ChgFlgLast3 As Boolean
    Private ChgFlg14, ChgFlgLast14 As Boolean
    Private ChgFlg20, ChgFlgLast20 As Boolean
    Private ChgFlg4, ChgFlgLast4 As Boolean
    Private ChgFlg17, ChgFlgLast17 As Boolean
    Private ChgFlg8, ChgFlgLast8 As Boolean
    Private ChgFlg18, ChgFlgLast18 As Boolean
    Private ChgFlg15, ChgFlgLast15 As Boolean
    Private ChgFlg26, ChgFlgLast26 As Boolean
    Private ChgFlg28, ChgFlgLast28 As Boolean
    Private ChgFlg23, ChgFlgLast23 As Boolean
    Private ChgFlg12, ChgFlgLast12 As Boolean
    Private ChgFlg25, ChgFlgLast25 As Boolean
    Private ChgFlg5, ChgFlgLast5 As Boolean
    Private ChgFlg16, ChgFlgLast16 As Boolean
    Private ChgFlg21, ChgFlgLast21 As Boolean
    Private ChgFlg11, ChgFlgLast11 As Boolean
    Private ChgFlg22, ChgFlgLast22 As Boolean
    Private ChgFlg10, ChgFlgLast10 As Boolean
    Private ChgFlg7, ChgFlgLast7 As Boolean
    Private ChgFlg9, ChgFlgLast9 As Boolean
    Private ChgFlg13, ChgFlgLast13 As Boolean
    Private ChgFlg6, ChgFlgLast6 As Boolean
    Private ChgFlg2, ChgFlgLast2 As Boolean
    Private ChgFlg1, ChgFlgLast1 As Boolean
    Private ChgFlg24, ChgFlgLast24 As Boolean
    Private ChgFlg19, ChgFlgLast19 As Boolean
    Private ChgFlg27, ChgFlgLast27 As Boolean
#End Region

#Region " Variables for SM Step "
    '-----------------------------------------------------------------------------------------
    '  Variable for the Tick Divider
    '-----------------------------------------------------------------------------------------
    Private Const TickDivider As Single = 0.05
    ''' <summary>
    ''' Simulation time handed in by the latest SMStep; SMGInitialize sets it to a
    ''' default-initialised Time value before the first step.
    ''' </summary>
    Dim CurrentTime As Time
    ''' <summary>
    ''' Pipe-terminated list of identifiers of states entered or exited during the current batch of
    ''' RtsRunToCompletion calls; each RtsEnter_ and RtsExitSSOf_ method appends its own identifier
    ''' once. SenseTrigger refuses any rule whose source state is listed, so a state reached in a
    ''' batch cannot move on again until RunChangeEvents clears the list before its next batch or
    ''' replay.
    ''' </summary>
    Dim OperatedStates As String = ""
    ''' <summary>
    ''' False until the first SMQueueStep has run the initial transition chain; nothing resets it,
    ''' so that chain runs once per instance.
    ''' </summary>
    Dim SMStarted As Boolean
    ''' <summary>
    ''' Sender of the message currently being dispatched, stored by DispatchOne just before it calls
    ''' RtsExecute_DRFC or RtsExecute_FC.
    ''' </summary>
    Protected Sender As Object

    ''' <summary>
    ''' Per-instance message queue returned by GetQueue; SMQueueStep drains it with
    ''' DispatchAllExisting before any input edges of the step are evaluated.
    ''' </summary>
    Dim TheQueue As F_Observe_Occupancy_StatusSMQueue = New F_Observe_Occupancy_StatusSMQueue

#End Region

#Region " Framework Members "
    ''' <summary>
    ''' Framework core; each RtsEnter_ method reports the new state's identifier and name to it
    ''' through EnterState, with sub-states named in the form parent::child.
    ''' </summary>
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    ''' <summary>
    ''' Read only by the default entry of OBSERVE_TVPS_STATUS: True makes the first sub-state
    ''' UNRELIABLE_OUTGOING, False makes it UNRELIABLE_INCOMING.
    ''' </summary>
    Protected D26in_Con_Variant_A_is_used As SySimFWK.OInputPort(Of Boolean)
    ''' <summary>
    ''' Textual occupancy status, written only by entry actions: technical disturbed, unreliable in,
    ''' unreliable out, vacant, occupied in, occupied out. FALLBACK_MODE, WAITING_FOR_FINISH_BOOTING
    ''' and WAITING_FOR_NOTIFICATION_OF_AVAILABILITY write nothing, so the port keeps its previous
    ''' text. WAITING_FOR_NOTIFICATION_OF_AVAILABILITY is entered only from OCCUPIED_OUTGOING, so
    ''' during the wait the text stays occupied out.
    ''' </summary>
    Protected d9out_Occupancy_Status As SySimFWK.OOutputPort(Of String)
    ''' <summary>
    ''' Wheel pulses, converted to Boolean in RunChangeEvents. Only a False-to-True change between
    ''' steps counts, so a pulse that stays high across several steps is seen once.
    ''' </summary>
    Protected T37in_Wheel_In, T38in_Wheel_Out As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    ''' <summary>
    ''' Entered and exited wheel counters of OBSERVE_TVPS_STATUS. Both are set to zero when the
    ''' parent is entered (through cOp4_Reset_Count) and when VACANT is entered. While the parent is
    ''' active, each rising edge of the matching wheel input raises one of them by one.
    ''' </summary>
    Dim Mem_EnteredAxles As Integer
    Dim Mem_ExitedAxles As Integer
    ''' <summary>
    ''' Mem_EnteredAxles minus Mem_ExitedAxles, recomputed after each count change and copied to
    ''' d10out_Fillinglevel. It can go negative: a wheel-out pulse in VACANT, where the counts were
    ''' zeroed on entry, raises exited to 1 and gives -1. Its becoming zero is what triggers 18 and
    ''' 19, the exits from OCCUPIED_OUTGOING, react to.
    ''' </summary>
    Dim Mem_Difference As Integer
    ''' <summary>
    ''' Undefined-pattern pulse. Its rising edge moves VACANT, OCCUPIED_INCOMING, OCCUPIED_OUTGOING
    ''' and WAITING_FOR_NOTIFICATION_OF_AVAILABILITY to UNRELIABLE_INCOMING. Combined with wheel-in,
    ''' it also moves UNRELIABLE_OUTGOING to UNRELIABLE_INCOMING.
    ''' </summary>
    Protected T39in_Undefined_Pattern As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    ''' <summary>
    ''' Critical failure level. Its rise (trigger 4) leaves OBSERVE_TVPS_STATUS for
    ''' TECHNICAL_DISTURBANCE, and its fall (trigger 27) leaves TECHNICAL_DISTURBANCE for
    ''' OBSERVE_TVPS_STATUS. Its latched level decides where WAITING_FOR_FINISH_BOOTING goes.
    ''' </summary>
    Protected D32in_Critical_Failure_TVPS As SySimFWK.OInputPort(Of Boolean)
    ''' <summary>
    ''' State string read as an input and compared with FALLBACK_MODE, INITIALISING, BOOTING and
    ''' NO_OPERATING_VOLTAGE to drive the top-level transitions; any other text raises no trigger.
    ''' </summary>
    Protected d51out_EST_EfeS_State As SySimFWK.OInputPort(Of String)
    ''' <summary>
    ''' Receives Mem_Difference after each counted wheel. The counter resets do not write it, so it
    ''' keeps its last value across a reset until the next wheel is counted.
    ''' </summary>
    Protected d10out_Fillinglevel As SySimFWK.OOutputPort(Of Integer)
    ''' <summary>
    ''' Set True when OCCUPIED_OUTGOING ends because the difference reached zero. Set False on
    ''' entering VACANT and when a wheel-in or an undefined pattern ends
    ''' WAITING_FOR_NOTIFICATION_OF_AVAILABILITY.
    ''' </summary>
    Protected d16out_Last_Wheel_Out As SySimFWK.OOutputPort(Of Boolean)
    ''' <summary>
    ''' The FC and DRFC ports are only decremented and masked here; the FC and DRFC work arrives as
    ''' queue messages handled by DispatchOne.
    ''' </summary>
    Protected p4in As SySimFWK.OInputPort(Of Perform_FC)
    Protected p5in As SySimFWK.OInputPort(Of Perform_DRFC)
    ''' <summary>
    ''' Its fall is the event: RunChangeEvents watches Not of this value, so trigger 22 fires when
    ''' the input goes from True to False and ends WAITING_FOR_NOTIFICATION_OF_AVAILABILITY.
    ''' </summary>
    Protected d14n_Monitoring_Time As SySimFWK.OInputPort(Of Boolean)
    ''' <summary>
    ''' Carries change-trigger events: InitialSectionState on default entry of OBSERVE_TVPS_STATUS,
    ''' PassingDetected on wheel- and pattern-driven sub-state rules, and TechnicalFailure on
    ''' entering TECHNICAL_DISTURBANCE.
    ''' </summary>
    Protected p86out As SySimFWK.OOutputPort(Of Report_Change_Trigger)
    ''' <summary>
    ''' Latched delay value that chooses the exit from OCCUPIED_OUTGOING when the difference reaches
    ''' zero: non-zero leads to WAITING_FOR_NOTIFICATION_OF_AVAILABILITY, zero leads straight to
    ''' VACANT; only whether it is zero matters in this class.
    ''' </summary>
    Protected D28in_Con_t_Delay_Of_Notification_Of_Availability As SySimFWK.OInputPort(Of Integer)
#End Region

#Region " Private Methods "
    ''' <summary>
    ''' Sent once per default entry of OBSERVE_TVPS_STATUS, after the parent is entered and before
    ''' the chosen unreliable sub-state is entered.
    ''' </summary>
    Public Sub cOp2_Report_CT_Initial()
        p86out.SendEvent(New Change_Trigger(ChangeTrigger.InitialSectionState))
    End Sub

    ''' <summary>
    ''' Called by every wheel- or pattern-driven sub-state rule, self-transitions included. The
    ''' zero-difference exits from OCCUPIED_OUTGOING, the monitoring-time exit, the parent counting
    ''' rules and the FC and DRFC transitions report no passing.
    ''' </summary>
    Public Sub cOp3_Report_CT_Passing()
        p86out.SendEvent(New Change_Trigger(ChangeTrigger.PassingDetected))
    End Sub

    ''' <summary>
    ''' Assigning Nothing to an Integer stores 0, so this zeroes both counters and the difference.
    ''' RtsEnter_OBSERVE_TVPS_STATUS calls it, so every entry of the parent starts counting from
    ''' zero, including the default entry after booting or after a cleared failure;
    ''' d10out_Fillinglevel is not written.
    ''' </summary>
    Public Sub cOp4_Reset_Count()
        Mem_EnteredAxles = Nothing
        Mem_ExitedAxles = Nothing
        Mem_Difference = Nothing
    End Sub

    '-----------------------------------------------------------------------------------------
    '  RtsRunToCompletion
    '-----------------------------------------------------------------------------------------
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        ' Fires at most one transition per call. The rules are tested in this fixed order, and the
        ' first one whose state and trigger match runs its exit, notification, action and entry
        ' steps, sets RetValue True and returns; if none match, RetValue ends False. With
        ' ChangeEventsActive False, as the FC, DRFC and first-step loops pass it, SenseTrigger
        ' always answers False and only the unconditional NotIn rule can fire. Sub-state rules
        ' come before the parent counting rules, so a wheel edge first moves the sub-state and is
        ' counted on a later call of the same batch.
        Dim State As String = Nothing
        ' OCCUPIED_OUTGOING self-transition on a wheel-out edge (trigger 17). It runs no exit or
        ' entry, so OperatedStates gains nothing and the state can still take other rules in this
        ' batch. Clearing the flag is what stops this same edge from firing again on each of the
        ' remaining calls in RunChangeEvents.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_OUTGOING) Then
            State = "6bf10105-876a-4e15-b236-f72db8387ef7"
            If SenseTrigger(ChgFlg17, ChangeEventsActive, State) Then
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "4d540f9e-3e30-4b91-b971-224afc7ca4eb", 0, NullString)
                cOp3_Report_CT_Passing()
                ChgFlg17 = False
                RetValue = True
                Exit Sub
            End If
        End If
        ' Same pattern for a further wheel-in edge while OCCUPIED_INCOMING (trigger 14): the rule
        ' reports a passing, consumes the flag and stays in the state.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_INCOMING) Then
            State = "ca71900d-9318-467a-8b54-c1d9ba64074a"
            If SenseTrigger(ChgFlg14, ChangeEventsActive, State) Then
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "34c2fe58-70f9-433e-ab6b-4195a3b671b7", 0, NullString)
                cOp3_Report_CT_Passing()
                ChgFlg14 = False
                RetValue = True
                Exit Sub
            End If
        End If
        ' UNRELIABLE_OUTGOING absorbs a wheel-out edge (trigger 9) without changing state; it only
        ' reports a passing and consumes the flag.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_OUTGOING) Then
            State = "06b767af-8f56-45c0-b1fd-977c5180044e"
            If SenseTrigger(ChgFlg9, ChangeEventsActive, State) Then
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "de1c4c20-5c8b-47fa-b057-fc8f347531d8", 0, NullString)
                cOp3_Report_CT_Passing()
                ChgFlg9 = False
                RetValue = True
                Exit Sub
            End If
        End If
        ' UNRELIABLE_INCOMING absorbs a wheel-in edge (trigger 7) in the same way.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_INCOMING) Then
            State = "13b9bf39-4d14-4301-afdb-90eb371f6b81"
            If SenseTrigger(ChgFlg7, ChangeEventsActive, State) Then
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "dc0d2258-b988-4958-933a-34f95ed9edc6", 0, NullString)
                cOp3_Report_CT_Passing()
                ChgFlg7 = False
                RetValue = True
                Exit Sub
            End If
        End If
        ' A wheel-out edge (trigger 8) moves UNRELIABLE_INCOMING to UNRELIABLE_OUTGOING. This rule
        ' is tested after the wheel-in self-transition. If both edges rose in the same step, the
        ' self-transition runs first, leaves the state unmarked, and the state change follows on
        ' the next call.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_INCOMING) Then
            State = "13b9bf39-4d14-4301-afdb-90eb371f6b81"
            If SenseTrigger(ChgFlg8, ChangeEventsActive, State) Then
                ' Exit comes before the transition notification and entry after it. Exit and entry
                ' both add their identifiers to OperatedStates, which blocks the old and the new
                ' state for the rest of the batch, so leaving the flag set cannot make this rule
                ' fire twice.
                RtsExit_UNRELIABLE_INCOMING()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "21ef83b6-fad4-487f-a61e-94a52316d92c", 0, NullString)
                cOp3_Report_CT_Passing()
                RtsEnter_UNRELIABLE_OUTGOING()
                RetValue = True
                Exit Sub
            End If
        End If
        ' Trigger 10 is the rising edge of wheel-in combined by Or with the undefined pattern, so
        ' either input moves UNRELIABLE_OUTGOING back to UNRELIABLE_INCOMING.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_OUTGOING) Then
            State = "06b767af-8f56-45c0-b1fd-977c5180044e"
            If SenseTrigger(ChgFlg10, ChangeEventsActive, State) Then
                RtsExit_UNRELIABLE_OUTGOING()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "a3c7a5b0-8aae-481d-ab52-65040377a524", 0, NullString)
                cOp3_Report_CT_Passing()
                RtsEnter_UNRELIABLE_INCOMING()
                RetValue = True
                Exit Sub
            End If
        End If
        ' VACANT, whose entry zeroed the counters, goes to OCCUPIED_INCOMING on a wheel-in edge.
        ' On a later call of the same batch, the parent rule for trigger 2 counts that edge:
        ' entered becomes 1, the difference 1 and the filling level 1.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_VACANT) Then
            State = "b56f68b9-3792-4105-a1fa-5c406994f81f"
            If SenseTrigger(ChgFlg11, ChangeEventsActive, State) Then
                RtsExit_VACANT()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "dc56e74f-f4a4-4630-a32f-6a61cd751194", 0, NullString)
                cOp3_Report_CT_Passing()
                RtsEnter_OCCUPIED_INCOMING()
                RetValue = True
                Exit Sub
            End If
        End If
        ' A wheel-out edge in VACANT (trigger 12) goes to UNRELIABLE_OUTGOING. The parent rule for
        ' trigger 3 then counts it, giving exited 1 and a filling level of -1.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_VACANT) Then
            State = "b56f68b9-3792-4105-a1fa-5c406994f81f"
            If SenseTrigger(ChgFlg12, ChangeEventsActive, State) Then
                RtsExit_VACANT()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "d63cd723-0686-4eb1-8bca-5290e307bf9a", 0, NullString)
                cOp3_Report_CT_Passing()
                RtsEnter_UNRELIABLE_OUTGOING()
                RetValue = True
                Exit Sub
            End If
        End If
        ' An undefined pattern in VACANT (trigger 13) goes to UNRELIABLE_INCOMING; no counter
        ' changes because no wheel edge is involved.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_VACANT) Then
            State = "b56f68b9-3792-4105-a1fa-5c406994f81f"
            If SenseTrigger(ChgFlg13, ChangeEventsActive, State) Then
                RtsExit_VACANT()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "8f08f1fb-5559-440d-850e-7618f7c6d03a", 0, NullString)
                cOp3_Report_CT_Passing()
                RtsEnter_UNRELIABLE_INCOMING()
                RetValue = True
                Exit Sub
            End If
        End If
        ' The first wheel-out edge while OCCUPIED_INCOMING (trigger 15) switches to
        ' OCCUPIED_OUTGOING, and the trigger 3 rule then counts it as exited.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_INCOMING) Then
            State = "ca71900d-9318-467a-8b54-c1d9ba64074a"
            If SenseTrigger(ChgFlg15, ChangeEventsActive, State) Then
                RtsExit_OCCUPIED_INCOMING()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "b39e5ad4-356b-4bef-adb9-cc0e5745ef95", 0, NullString)
                cOp3_Report_CT_Passing()
                RtsEnter_OCCUPIED_OUTGOING()
                RetValue = True
                Exit Sub
            End If
        End If
        ' An undefined pattern while OCCUPIED_INCOMING (trigger 16) drops to UNRELIABLE_INCOMING.
        ' The counters keep their values, because only VACANT and parent entry reset them.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_INCOMING) Then
            State = "ca71900d-9318-467a-8b54-c1d9ba64074a"
            If SenseTrigger(ChgFlg16, ChangeEventsActive, State) Then
                RtsExit_OCCUPIED_INCOMING()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "e730c5a1-3166-4a3c-b8d9-182e2fdcfd3b", 0, NullString)
                cOp3_Report_CT_Passing()
                RtsEnter_UNRELIABLE_INCOMING()
                RetValue = True
                Exit Sub
            End If
        End If
        ' Trigger 18 is the rise of Mem_Difference = 0, seen by the next RunChangeEvents. For
        ' example, with entered 2 and exited 1, a wheel-out edge makes exited 2 and the difference
        ' 0 during one batch. The next step sees the comparison turn True and, with a non-zero
        ' delay, moves to WAITING_FOR_NOTIFICATION_OF_AVAILABILITY. The VB And evaluates both
        ' operands, so SenseTrigger runs even when the delay test fails.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_OUTGOING) Then
            State = "6bf10105-876a-4e15-b236-f72db8387ef7"
            If (D28in_Con_t_Delay_Of_Notification_Of_Availability.GetLatchedValue <> 0) And SenseTrigger(ChgFlg18, ChangeEventsActive, State) Then
                RtsExit_OCCUPIED_OUTGOING()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "0357aeb9-8d63-4046-b81d-7711b9545d76", 0, NullString)
                d16out_Last_Wheel_Out.SetValue(True)
                RtsEnter_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY()
                RetValue = True
                Exit Sub
            End If
        End If
        ' Trigger 19 watches the same zero difference; with a zero delay, the section goes
        ' straight to VACANT. d16out_Last_Wheel_Out is written True here, but RtsEnter_VACANT
        ' writes False to it right after, so False is the last value written on this path.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_OUTGOING) Then
            State = "6bf10105-876a-4e15-b236-f72db8387ef7"
            If (D28in_Con_t_Delay_Of_Notification_Of_Availability.GetLatchedValue = 0) And SenseTrigger(ChgFlg19, ChangeEventsActive, State) Then
                RtsExit_OCCUPIED_OUTGOING()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "9cf6182a-6ae2-4bfb-b03d-6c6aace52d5e", 0, NullString)
                d16out_Last_Wheel_Out.SetValue(True)
                RtsEnter_VACANT()
                RetValue = True
                Exit Sub
            End If
        End If
        ' A wheel-in edge while OCCUPIED_OUTGOING (trigger 20) returns to OCCUPIED_INCOMING. It is
        ' then counted as entered on a later call, on top of the existing counts.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_OUTGOING) Then
            State = "6bf10105-876a-4e15-b236-f72db8387ef7"
            If SenseTrigger(ChgFlg20, ChangeEventsActive, State) Then
                RtsExit_OCCUPIED_OUTGOING()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "d3786fca-098b-42f2-8342-6782224b7d5e", 0, NullString)
                cOp3_Report_CT_Passing()
                RtsEnter_OCCUPIED_INCOMING()
                RetValue = True
                Exit Sub
            End If
        End If
        ' An undefined pattern while OCCUPIED_OUTGOING (trigger 21) goes to UNRELIABLE_INCOMING
        ' with the counters unchanged.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_OUTGOING) Then
            State = "6bf10105-876a-4e15-b236-f72db8387ef7"
            If SenseTrigger(ChgFlg21, ChangeEventsActive, State) Then
                RtsExit_OCCUPIED_OUTGOING()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "3233b7ce-d97e-42dc-a024-02bdb02098dd", 0, NullString)
                cOp3_Report_CT_Passing()
                RtsEnter_UNRELIABLE_INCOMING()
                RetValue = True
                Exit Sub
            End If
        End If
        ' Trigger 22 fires when d14n_Monitoring_Time falls. The wait then ends in VACANT, whose
        ' entry clears the counters and the last-wheel-out flag; no passing is reported.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY) Then
            State = "1c3fe1d6-ea5b-49e3-84d1-9261032deabc"
            If SenseTrigger(ChgFlg22, ChangeEventsActive, State) Then
                RtsExit_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "4aa14419-c24c-427d-b24d-cf8b27110cba", 0, NullString)
                RtsEnter_VACANT()
                RetValue = True
                Exit Sub
            End If
        End If
        ' A new wheel-in during the wait (trigger 23) clears the last-wheel-out flag, reports a
        ' passing and re-occupies the section. The trigger 2 rule then counts it: with counts 2
        ' and 2 left from the previous occupation, entered becomes 3 and the filling level 1.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY) Then
            State = "1c3fe1d6-ea5b-49e3-84d1-9261032deabc"
            If SenseTrigger(ChgFlg23, ChangeEventsActive, State) Then
                RtsExit_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "d9e87147-415d-4a2e-9ca7-58e356eb4fc0", 0, NullString)
                d16out_Last_Wheel_Out.SetValue(False)
                cOp3_Report_CT_Passing()
                RtsEnter_OCCUPIED_INCOMING()
                RetValue = True
                Exit Sub
            End If
        End If
        ' A wheel-out during the wait (trigger 24) goes to UNRELIABLE_OUTGOING without clearing
        ' d16out_Last_Wheel_Out, and that entry does not touch it, so it stays True. The trigger 3
        ' rule then counts the wheel: counts of 2 and 2 become 2 and 3, and the difference becomes
        ' -1.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY) Then
            State = "1c3fe1d6-ea5b-49e3-84d1-9261032deabc"
            If SenseTrigger(ChgFlg24, ChangeEventsActive, State) Then
                RtsExit_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "97b306df-cd3f-44ea-afe5-04f640b5e512", 0, NullString)
                cOp3_Report_CT_Passing()
                RtsEnter_UNRELIABLE_OUTGOING()
                RetValue = True
                Exit Sub
            End If
        End If
        ' An undefined pattern during the wait (trigger 25) clears the last-wheel-out flag,
        ' reports a passing and goes to UNRELIABLE_INCOMING.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY) Then
            State = "1c3fe1d6-ea5b-49e3-84d1-9261032deabc"
            If SenseTrigger(ChgFlg25, ChangeEventsActive, State) Then
                RtsExit_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "5567a376-aae4-4a2b-9975-4f5aad3ab849", 0, NullString)
                d16out_Last_Wheel_Out.SetValue(False)
                cOp3_Report_CT_Passing()
                RtsEnter_UNRELIABLE_INCOMING()
                RetValue = True
                Exit Sub
            End If
        End If
        ' The counting rules belong to the parent. SenseTrigger checks the parent's identifier,
        ' which enters OperatedStates only when the parent itself is entered or exited, so these
        ' rules still fire after a sub-state changed in the same batch. They are self-transitions
        ' that clear their own flag. Example: entered 3 and exited 1, plus a wheel-out edge, give
        ' exited 2, difference 1 and filling level 1. In a batch in which the parent was just
        ' entered, no wheel is counted.
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_OBSERVE_TVPS_STATUS) Then
            State = "f0eed534-f589-460b-9a47-a9fdb023a4a0"
            If SenseTrigger(ChgFlg3, ChangeEventsActive, State) Then
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "19672784-2609-48bb-b456-3d41140af162", 0, NullString)
                Mem_ExitedAxles = (1 + Mem_ExitedAxles)
                Mem_Difference = (Mem_EnteredAxles - Mem_ExitedAxles)
                d10out_Fillinglevel.SetValue(Mem_Difference)
                ChgFlg3 = False
                RetValue = True
                Exit Sub
            End If
        End If
        ' Wheel-in counterpart: it raises entered by one, recomputes the difference and
        ' republishes the filling level.
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_OBSERVE_TVPS_STATUS) Then
            State = "f0eed534-f589-460b-9a47-a9fdb023a4a0"
            If SenseTrigger(ChgFlg2, ChangeEventsActive, State) Then
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "eb958687-e2e0-4a70-b32f-9ad419031297", 0, NullString)
                Mem_EnteredAxles = (1 + Mem_EnteredAxles)
                Mem_Difference = (Mem_EnteredAxles - Mem_ExitedAxles)
                d10out_Fillinglevel.SetValue(Mem_Difference)
                ChgFlg2 = False
                RetValue = True
                Exit Sub
            End If
        End If
        ' FALLBACK_MODE waits for the state string to become BOOTING (trigger 1) and then returns
        ' to WAITING_FOR_FINISH_BOOTING.
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_FALLBACK_MODE) Then
            State = "3f4e6b4f-583d-41e2-ad1c-cb196fdfcc1d"
            If SenseTrigger(ChgFlg1, ChangeEventsActive, State) Then
                RtsExit_FALLBACK_MODE()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "951911fd-f7d4-4297-bde0-c704420ebf93", 0, NullString)
                RtsEnter_WAITING_FOR_FINISH_BOOTING()
                RetValue = True
                Exit Sub
            End If
        End If
        ' Initial rule. It tests no trigger, so it fires even when ChangeEventsActive is False,
        ' which lets the first-step loop in SMQueueStep leave NotIn. The enter and exit
        ' notifications for one identifier mark passing through the initial node before
        ' WAITING_FOR_FINISH_BOOTING is entered.
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_NotIn_F_Observe_Occupancy_Status) Then
            State = "c2640175-bc71-4c56-8e4a-a91dd81fa86f"
            RtsNotify(Me, NotifyEnum.RtsNotify_EnterState, "c2640175-bc71-4c56-8e4a-a91dd81fa86f", 0, NullString)
            RtsNotify(Me, NotifyEnum.RtsNotify_ExitState, "c2640175-bc71-4c56-8e4a-a91dd81fa86f", 0, NullString)
            RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "6febb5f1-f737-4390-9733-f304b3b0b0cc", 0, NullString)
            RtsEnter_WAITING_FOR_FINISH_BOOTING()
            RetValue = True
            Exit Sub
        End If
        ' A rising critical failure (trigger 4) leaves OBSERVE_TVPS_STATUS, and with it the active
        ' sub-state, for TECHNICAL_DISTURBANCE. This rule and the next two come after the parent
        ' counting rules, so a wheel edge arriving in the same batch as a failure is counted
        ' before the parent is left.
        If RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_OBSERVE_TVPS_STATUS Then
            State = "f0eed534-f589-460b-9a47-a9fdb023a4a0"
            If SenseTrigger(ChgFlg4, ChangeEventsActive, State) Then
                RtsExit_OBSERVE_TVPS_STATUS()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "eadce600-b22a-4093-be3e-4e00e2c70074", 0, NullString)
                RtsEnter_TECHNICAL_DISTURBANCE()
                RetValue = True
                Exit Sub
            End If
        End If
        ' A state string of BOOTING or NO_OPERATING_VOLTAGE (trigger 5) sends the parent back to
        ' WAITING_FOR_FINISH_BOOTING, exiting the active sub-state on the way.
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_OBSERVE_TVPS_STATUS) Then
            State = "f0eed534-f589-460b-9a47-a9fdb023a4a0"
            If SenseTrigger(ChgFlg5, ChangeEventsActive, State) Then
                RtsExit_OBSERVE_TVPS_STATUS()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "7f0ea15b-8fd7-4b13-b92e-6ae94deda42e", 0, NullString)
                RtsEnter_WAITING_FOR_FINISH_BOOTING()
                RetValue = True
                Exit Sub
            End If
        End If
        ' A state string of FALLBACK_MODE (trigger 6) leaves the parent for FALLBACK_MODE; trigger
        ' 26 watches the same comparison for TECHNICAL_DISTURBANCE.
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_OBSERVE_TVPS_STATUS) Then
            State = "f0eed534-f589-460b-9a47-a9fdb023a4a0"
            If SenseTrigger(ChgFlg6, ChangeEventsActive, State) Then
                RtsExit_OBSERVE_TVPS_STATUS()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "413857df-7193-4597-8817-641332a7db01", 0, NullString)
                RtsEnter_FALLBACK_MODE()
                RetValue = True
                Exit Sub
            End If
        End If
        ' From TECHNICAL_DISTURBANCE, FALLBACK_MODE in the state string (trigger 26) leads to
        ' FALLBACK_MODE.
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_TECHNICAL_DISTURBANCE) Then
            State = "2ea68c6f-7663-4205-ba00-a4a7ff49ef43"
            If SenseTrigger(ChgFlg26, ChangeEventsActive, State) Then
                RtsExit_TECHNICAL_DISTURBANCE()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "3568d647-88f1-484b-b9d9-0468e4be9ee0", 0, NullString)
                RtsEnter_FALLBACK_MODE()
                RetValue = True
                Exit Sub
            End If
        End If
        ' When the failure clears (trigger 27, the rise of Not D32in_Critical_Failure_TVPS),
        ' OBSERVE_TVPS_STATUS is re-entered through its default entry, which resets the counters
        ' and sends InitialSectionState.
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_TECHNICAL_DISTURBANCE) Then
            State = "2ea68c6f-7663-4205-ba00-a4a7ff49ef43"
            If SenseTrigger(ChgFlg27, ChangeEventsActive, State) Then
                RtsExit_TECHNICAL_DISTURBANCE()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "1bbca425-1e20-4a94-99bc-d3eaee2c6ccf", 0, NullString)
                RtsDefault_OBSERVE_TVPS_STATUS()
                RetValue = True
                Exit Sub
            End If
        End If
        ' Both booting rules use trigger 28, the state string turning INITIALISING. This one is
        ' tested first and also needs the latched critical failure, so with a failure present the
        ' section starts in TECHNICAL_DISTURBANCE. Its first notification is the same as the next
        ' rule's and is followed by its own branch notification.
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_WAITING_FOR_FINISH_BOOTING) Then
            State = "8a0ff44f-12f0-4d26-b5ec-9951814ffd85"
            If SenseTrigger(ChgFlg28, ChangeEventsActive, State) And D32in_Critical_Failure_TVPS.GetLatchedValue Then
                RtsExit_WAITING_FOR_FINISH_BOOTING()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "09661262-1c3f-49b3-8a73-fd9c2a3e452e", 0, NullString)
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "5fbb07ce-5f11-4dbd-842e-80b360f894e3", 0, NullString)
                RtsEnter_TECHNICAL_DISTURBANCE()
                RetValue = True
                Exit Sub
            End If
        End If
        ' Without a latched failure, the same edge starts normal observation through the default
        ' entry of OBSERVE_TVPS_STATUS.
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_WAITING_FOR_FINISH_BOOTING) Then
            State = "8a0ff44f-12f0-4d26-b5ec-9951814ffd85"
            If SenseTrigger(ChgFlg28, ChangeEventsActive, State) Then
                RtsExit_WAITING_FOR_FINISH_BOOTING()
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "09661262-1c3f-49b3-8a73-fd9c2a3e452e", 0, NullString)
                RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "f533b297-ad24-4352-a0d7-c35d5c167a25", 0, NullString)
                RtsDefault_OBSERVE_TVPS_STATUS()
                RetValue = True
                Exit Sub
            End If
        End If
        ' No rule matched, so looping callers stop here.
        RetValue = False
    End Sub
#End Region

#Region " SMGInitialize "
    '-----------------------------------------------------------------------------------------
    '  SMGInitialize 
    '-----------------------------------------------------------------------------------------
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        ' Must run before the first step. It sets the model identifier, initialises the framework,
        ' zeroes the time, registers this instance with its callbacks and puts both state
        ' variables at NotIn, so the first SMQueueStep can take the initial rule.
        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimInitialize()
        Dim NulTime As Time
        CurrentTime = NulTime

        ' Hands over the class identifier and the three shared callbacks; RtsGetAttributeValue
        ' returns this same identifier for $ClassID.
        RtsNotifySynchronous(Me, NotifyEnum.RtsNotify_InitialAction, "36bf3093-8ecb-4e8e-a46a-146b2ac4d3c2", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
        RtsCreateSemaphore(RtsBusy)
        ' The state reset runs under RtsBusy, the same semaphore that the FC and DRFC runs take.
        RtsLock(RtsBusy)
        RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_NotIn_F_Observe_Occupancy_Status
        RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_NotIn_OBSERVE_TVPS_STATUS
        RtsUnlock(RtsBusy)

    End Sub
#End Region

#Region " SMGTerminate "
    Public Sub SMGTerminate()
        ' Undoes the registration made through RtsNotifySynchronous in SMGInitialize.
        RtsUnregister(Me)
    End Sub

#End Region

#Region " State Machine Generated Code "
    Private Sub RtsEnter_FALLBACK_MODE()
        ' Each RtsEnter_ method works in the same order: add the identifier to OperatedStates
        ' once, notify the entry, report it to SimCore, set the state variable, then run any entry
        ' actions. Recording the identifier is what keeps SenseTrigger from firing a rule out of
        ' the state just entered during the rest of the batch.
        If Not OperatedStates.Contains("3f4e6b4f-583d-41e2-ad1c-cb196fdfcc1d|") Then OperatedStates = OperatedStates + "3f4e6b4f-583d-41e2-ad1c-cb196fdfcc1d|"
        RtsNotify(Me, NotifyEnum.RtsNotify_EnterState, "3f4e6b4f-583d-41e2-ad1c-cb196fdfcc1d", 0, NullString)
        SimCore.EnterState("3f4e6b4f-583d-41e2-ad1c-cb196fdfcc1d", "FALLBACK_MODE")
        RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_FALLBACK_MODE
    End Sub

    Private Sub RtsEnter_OBSERVE_TVPS_STATUS()
        If Not OperatedStates.Contains("f0eed534-f589-460b-9a47-a9fdb023a4a0|") Then OperatedStates = OperatedStates + "f0eed534-f589-460b-9a47-a9fdb023a4a0|"
        RtsNotify(Me, NotifyEnum.RtsNotify_EnterState, "f0eed534-f589-460b-9a47-a9fdb023a4a0", 0, NullString)
        SimCore.EnterState("f0eed534-f589-460b-9a47-a9fdb023a4a0", "OBSERVE_TVPS_STATUS")
        RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_OBSERVE_TVPS_STATUS
        ' Entering the parent zeroes the counters, so every path into observation starts from a
        ' difference of 0.
        cOp4_Reset_Count()
    End Sub

    Private Sub RtsEnter_TECHNICAL_DISTURBANCE()
        If Not OperatedStates.Contains("2ea68c6f-7663-4205-ba00-a4a7ff49ef43|") Then OperatedStates = OperatedStates + "2ea68c6f-7663-4205-ba00-a4a7ff49ef43|"
        RtsNotify(Me, NotifyEnum.RtsNotify_EnterState, "2ea68c6f-7663-4205-ba00-a4a7ff49ef43", 0, NullString)
        SimCore.EnterState("2ea68c6f-7663-4205-ba00-a4a7ff49ef43", "TECHNICAL_DISTURBANCE")
        RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_TECHNICAL_DISTURBANCE

        ' The entry actions publish technical disturbed and send a TechnicalFailure change trigger
        ' on every entry, whether it comes from OBSERVE_TVPS_STATUS or from booting.
        d9out_Occupancy_Status.SetValue("technical disturbed")
        p86out.SendEvent(New Change_Trigger(ChangeTrigger.TechnicalFailure))
    End Sub

    Private Sub RtsEnter_WAITING_FOR_FINISH_BOOTING()
        ' WAITING_FOR_FINISH_BOOTING has no entry actions; only trigger 28 leaves it.
        If Not OperatedStates.Contains("8a0ff44f-12f0-4d26-b5ec-9951814ffd85|") Then OperatedStates = OperatedStates + "8a0ff44f-12f0-4d26-b5ec-9951814ffd85|"
        RtsNotify(Me, NotifyEnum.RtsNotify_EnterState, "8a0ff44f-12f0-4d26-b5ec-9951814ffd85", 0, NullString)
        SimCore.EnterState("8a0ff44f-12f0-4d26-b5ec-9951814ffd85", "WAITING_FOR_FINISH_BOOTING")
        RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_WAITING_FOR_FINISH_BOOTING
    End Sub

    Private Sub RtsEnter_UNRELIABLE_INCOMING()
        ' Sub-state entries report a parent::child name to SimCore and set only the sub-state
        ' variable; the top-level variable stays at OBSERVE_TVPS_STATUS.
        If Not OperatedStates.Contains("13b9bf39-4d14-4301-afdb-90eb371f6b81|") Then OperatedStates = OperatedStates + "13b9bf39-4d14-4301-afdb-90eb371f6b81|"
        RtsNotify(Me, NotifyEnum.RtsNotify_EnterState, "13b9bf39-4d14-4301-afdb-90eb371f6b81", 0, NullString)
        SimCore.EnterState("13b9bf39-4d14-4301-afdb-90eb371f6b81", "OBSERVE_TVPS_STATUS::UNRELIABLE_INCOMING")
        RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_INCOMING

        ' The unreliable sub-states only publish their status text; the counters and the
        ' last-wheel-out flag stay as they were.
        d9out_Occupancy_Status.SetValue("unreliable in")
    End Sub

    Private Sub RtsEnter_UNRELIABLE_OUTGOING()
        If Not OperatedStates.Contains("06b767af-8f56-45c0-b1fd-977c5180044e|") Then OperatedStates = OperatedStates + "06b767af-8f56-45c0-b1fd-977c5180044e|"
        RtsNotify(Me, NotifyEnum.RtsNotify_EnterState, "06b767af-8f56-45c0-b1fd-977c5180044e", 0, NullString)
        SimCore.EnterState("06b767af-8f56-45c0-b1fd-977c5180044e", "OBSERVE_TVPS_STATUS::UNRELIABLE_OUTGOING")
        RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_OUTGOING

        d9out_Occupancy_Status.SetValue("unreliable out")
    End Sub

    Private Sub RtsEnter_VACANT()
        If Not OperatedStates.Contains("b56f68b9-3792-4105-a1fa-5c406994f81f|") Then OperatedStates = OperatedStates + "b56f68b9-3792-4105-a1fa-5c406994f81f|"
        RtsNotify(Me, NotifyEnum.RtsNotify_EnterState, "b56f68b9-3792-4105-a1fa-5c406994f81f", 0, NullString)
        SimCore.EnterState("b56f68b9-3792-4105-a1fa-5c406994f81f", "OBSERVE_TVPS_STATUS::VACANT")
        RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_VACANT

        ' VACANT publishes vacant and clears the counters and the last-wheel-out flag, so the next
        ' occupation counts from 0. d10out_Fillinglevel is not written here and keeps its previous
        ' value.
        d9out_Occupancy_Status.SetValue("vacant")
        Mem_Difference = Nothing
        Mem_EnteredAxles = Nothing
        Mem_ExitedAxles = Nothing
        d16out_Last_Wheel_Out.SetValue(False)
    End Sub

    Private Sub RtsEnter_OCCUPIED_INCOMING()
        If Not OperatedStates.Contains("ca71900d-9318-467a-8b54-c1d9ba64074a|") Then OperatedStates = OperatedStates + "ca71900d-9318-467a-8b54-c1d9ba64074a|"
        RtsNotify(Me, NotifyEnum.RtsNotify_EnterState, "ca71900d-9318-467a-8b54-c1d9ba64074a", 0, NullString)
        SimCore.EnterState("ca71900d-9318-467a-8b54-c1d9ba64074a", "OBSERVE_TVPS_STATUS::OCCUPIED_INCOMING")
        RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_INCOMING

        ' The occupied sub-states only publish their status text; the counters carry on from their
        ' current values.
        d9out_Occupancy_Status.SetValue("occupied in")
    End Sub

    Private Sub RtsEnter_OCCUPIED_OUTGOING()
        If Not OperatedStates.Contains("6bf10105-876a-4e15-b236-f72db8387ef7|") Then OperatedStates = OperatedStates + "6bf10105-876a-4e15-b236-f72db8387ef7|"
        RtsNotify(Me, NotifyEnum.RtsNotify_EnterState, "6bf10105-876a-4e15-b236-f72db8387ef7", 0, NullString)
        SimCore.EnterState("6bf10105-876a-4e15-b236-f72db8387ef7", "OBSERVE_TVPS_STATUS::OCCUPIED_OUTGOING")
        RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_OUTGOING

        d9out_Occupancy_Status.SetValue("occupied out")
    End Sub

    Private Sub RtsEnter_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY()
        If Not OperatedStates.Contains("1c3fe1d6-ea5b-49e3-84d1-9261032deabc|") Then OperatedStates = OperatedStates + "1c3fe1d6-ea5b-49e3-84d1-9261032deabc|"
        RtsNotify(Me, NotifyEnum.RtsNotify_EnterState, "1c3fe1d6-ea5b-49e3-84d1-9261032deabc", 0, NullString)
        SimCore.EnterState("1c3fe1d6-ea5b-49e3-84d1-9261032deabc", "OBSERVE_TVPS_STATUS::WAITING_FOR_NOTIFICATION_OF_AVAILABILITY")
        ' No entry actions: the status text stays occupied out and d16out_Last_Wheel_Out stays
        ' True, as set by the transition from OCCUPIED_OUTGOING.
        RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY

    End Sub

    Private Sub RtsExit_FALLBACK_MODE()
        ' Each RtsExit_ method acts only if its state is current, so calling it for an inactive
        ' state does nothing. It does not change the state variable; the RtsEnter_ call that
        ' follows overwrites it.
        If RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_FALLBACK_MODE Then
            RtsNotify(Me, NotifyEnum.RtsNotify_ExitState, "3f4e6b4f-583d-41e2-ad1c-cb196fdfcc1d", 0, NullString)
            RtsExitSSOf_FALLBACK_MODE()
        End If
    End Sub

    Private Sub RtsExit_OBSERVE_TVPS_STATUS()
        ' Leaving the parent notifies its own exit first. RtsExitSSOf_OBSERVE_TVPS_STATUS then
        ' exits whichever sub-state is active and sets the sub-state variable to NotIn.
        If RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_OBSERVE_TVPS_STATUS Then
            RtsNotify(Me, NotifyEnum.RtsNotify_ExitState, "f0eed534-f589-460b-9a47-a9fdb023a4a0", 0, NullString)
            RtsExitSSOf_OBSERVE_TVPS_STATUS()
        End If
    End Sub

    Private Sub RtsExit_TECHNICAL_DISTURBANCE()
        If RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_TECHNICAL_DISTURBANCE Then
            RtsNotify(Me, NotifyEnum.RtsNotify_ExitState, "2ea68c6f-7663-4205-ba00-a4a7ff49ef43", 0, NullString)
            RtsExitSSOf_TECHNICAL_DISTURBANCE()
        End If
    End Sub

    Private Sub RtsExit_WAITING_FOR_FINISH_BOOTING()
        If RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_WAITING_FOR_FINISH_BOOTING Then
            RtsNotify(Me, NotifyEnum.RtsNotify_ExitState, "8a0ff44f-12f0-4d26-b5ec-9951814ffd85", 0, NullString)
            RtsExitSSOf_WAITING_FOR_FINISH_BOOTING()
        End If
    End Sub

    Private Sub RtsExit_UNRELIABLE_INCOMING()
        ' Sub-state exits record their identifier through RtsExitSSOf_, so SenseTrigger treats the
        ' state as operated for the rest of the batch.
        If RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_INCOMING Then
            RtsNotify(Me, NotifyEnum.RtsNotify_ExitState, "13b9bf39-4d14-4301-afdb-90eb371f6b81", 0, NullString)
            RtsExitSSOf_UNRELIABLE_INCOMING()
        End If
    End Sub


    Private Sub RtsExit_UNRELIABLE_OUTGOING()
        If RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_OUTGOING Then
            RtsNotify(Me, NotifyEnum.RtsNotify_ExitState, "06b767af-8f56-45c0-b1fd-977c5180044e", 0, NullString)
            RtsExitSSOf_UNRELIABLE_OUTGOING()
        End If
    End Sub


    Private Sub RtsExit_VACANT()
        If RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_VACANT Then
            RtsNotify(Me, NotifyEnum.RtsNotify_ExitState, "b56f68b9-3792-4105-a1fa-5c406994f81f", 0, NullString)
            RtsExitSSOf_VACANT()
        End If
    End Sub

    Private Sub RtsExit_OCCUPIED_INCOMING()
        If RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_INCOMING Then
            RtsNotify(Me, NotifyEnum.RtsNotify_ExitState, "ca71900d-9318-467a-8b54-c1d9ba64074a", 0, NullString)
            RtsExitSSOf_OCCUPIED_INCOMING()
        End If
    End Sub


    Private Sub RtsExit_OCCUPIED_OUTGOING()
        If RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_OUTGOING Then
            RtsNotify(Me, NotifyEnum.RtsNotify_ExitState, "6bf10105-876a-4e15-b236-f72db8387ef7", 0, NullString)
            RtsExitSSOf_OCCUPIED_OUTGOING()
        End If
    End Sub

    Private Sub RtsExit_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY()
        If RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY Then
            RtsNotify(Me, NotifyEnum.RtsNotify_ExitState, "1c3fe1d6-ea5b-49e3-84d1-9261032deabc", 0, NullString)
            RtsExitSSOf_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY()
        End If
    End Sub

    ''' <summary>
    ''' Default entry into OBSERVE_TVPS_STATUS, used after booting and after a cleared failure. It
    ''' passes through the initial node, enters the parent (which zeroes the counters) and chooses
    ''' the first sub-state from D26in_Con_Variant_A_is_used. Both branches send the same first
    ''' notification and InitialSectionState before entering their sub-state, so the status text
    ''' becomes unreliable out or unreliable in.
    ''' </summary>
    Private Sub RtsDefault_OBSERVE_TVPS_STATUS()
        'This is a default entry 
        RtsNotify(Me, NotifyEnum.RtsNotify_EnterState, "3848aea6-3e3c-4e9c-a27d-a40d6c44a26d", 0, NullString)
        RtsNotify(Me, NotifyEnum.RtsNotify_ExitState, "3848aea6-3e3c-4e9c-a27d-a40d6c44a26d", 0, NullString)

        RtsEnter_OBSERVE_TVPS_STATUS()
        '------------------------------------------------------------------
        ' Choice 
        '------------------------------------------------------------------

        If D26in_Con_Variant_A_is_used.GetLatchedValue() = True Then
            ' Variant A: observation starts as UNRELIABLE_OUTGOING.
            RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "00280cc5-4967-401d-afd6-0449bf3baeeb", 0, NullString)
            RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "c0c7eb3d-6cec-4172-b307-6d64f84ecdff", 0, NullString)
            cOp2_Report_CT_Initial()
            RtsEnter_UNRELIABLE_OUTGOING()
        Else
            ' Otherwise observation starts as UNRELIABLE_INCOMING.
            RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "00280cc5-4967-401d-afd6-0449bf3baeeb", 0, NullString)
            RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "764433cb-19b6-4892-b9ab-cb9b0834383e", 0, NullString)
            cOp2_Report_CT_Initial()
            RtsEnter_UNRELIABLE_INCOMING()
        End If

    End Sub


    '-----------------------------------------------------------------------------------------
    '  RtsInjectEvent -
    '-----------------------------------------------------------------------------------------
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_Observe_Occupancy_Status)

    End Sub


    '-----------------------------------------------------------------------------------------
    '  RtsGetAttributeValue - Returns the State Machine State 
    '-----------------------------------------------------------------------------------------
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Observe_Occupancy_Status)
        ' Looks the name up in a chain of independent If tests. State and semaphore fields are
        ' converted to text in Value with TypeConverterBase, and the converter's result becomes
        ' RetValue. The $ names write fixed text and leave RetValue 0, and an unknown name leaves
        ' Value unchanged and RetValue 0.
        Dim RetVal As Integer = 0
        If Name = "RtsCurrent_F_Observe_Occupancy_Status" Then
            RetVal = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Observe_Occupancy_Status, "RtsF_Observe_Occupancy_Status_States")
        End If
        If Name = "RtsCurrent_OBSERVE_TVPS_STATUS" Then
            RetVal = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OBSERVE_TVPS_STATUS, "RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States")
        End If
        If Name = "RtsBusy" Then
            RetVal = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If Name = "RtsCurrent_F_Observe_Occupancy_Status" Then
            RetVal = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Observe_Occupancy_Status, "RtsF_Observe_Occupancy_Status_States")
        End If
        If Name = "RtsCurrent_OBSERVE_TVPS_STATUS" Then
            RetVal = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_OBSERVE_TVPS_STATUS, "RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States")
        End If
        If Name = "RtsBusy" Then
            RetVal = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        ' $ClassID and $Model return the identifiers passed to RtsNotifySynchronous and
        ' SimSetModelId in SMGInitialize.
        If Name = "$ClassID" Then
            Value = "36bf3093-8ecb-4e8e-a46a-146b2ac4d3c2"
        End If
        If Name = "$Model" Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If
        ' $AttributeNames gives a count followed by the names, each preceded by a pipe; the count
        ' has to match the number of names appended below it.
        If Name = "$AttributeNames" Then
            Value = "6"
            Value = Value & "|" & "RtsCurrent_F_Observe_Occupancy_Status"
            Value = Value & "|" & "RtsCurrent_OBSERVE_TVPS_STATUS"
            Value = Value & "|" & "RtsBusy"
            Value = Value & "|" & "RtsCurrent_F_Observe_Occupancy_Status"
            Value = Value & "|" & "RtsCurrent_OBSERVE_TVPS_STATUS"
            Value = Value & "|" & "RtsBusy"
        End If
        RetValue = RetVal
    End Sub

    '-----------------------------------------------------------------------------------------
    '  RtsSetAttributeValue - 
    '-----------------------------------------------------------------------------------------
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Observe_Occupancy_Status)
        ' Inverse of RtsGetAttributeValue for the three fields: it parses Value into the field by
        ' reference and returns the converter's result, and an unknown name changes nothing and
        ' returns 0. A state variable set this way skips entry and exit actions and
        ' OperatedStates.
        Dim RetVal As Integer = 0
        If Name = "RtsCurrent_F_Observe_Occupancy_Status" Then
            RetVal = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_Observe_Occupancy_Status, Value, "RtsF_Observe_Occupancy_Status_States")
        End If
        If Name = "RtsCurrent_OBSERVE_TVPS_STATUS" Then
            RetVal = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_OBSERVE_TVPS_STATUS, Value, "RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States")
        End If
        If Name = "RtsBusy" Then
            RetVal = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore")
        End If
        RetValue = RetVal
    End Sub


    '-----------------------------------------------------------------------------------------
    '  RtsExecute_DRFC
    '-----------------------------------------------------------------------------------------
    Public Sub RtsExecute_DRFC()
        ' Handles a DRFC message under RtsBusy: it applies the DRFC transition for the current
        ' sub-state, then runs RtsRunToCompletion until it reports no change.
        Dim RetValue As Boolean = False
        RtsLock(RtsBusy)
        RtsExecute_DRFC_In_F_Observe_Occupancy_Status(RetValue)
        ' Forced True so the loop runs at least once whether or not DRFC moved the state. The loop
        ' passes no ChangeEventsActive, so SenseTrigger answers False for every triggered rule and
        ' only the initial NotIn rule can fire; the loop therefore stops after at most two calls.
        RetValue = True
        While (RetValue)
            RtsRunToCompletion(RetValue)
        End While
        RtsUnlock(RtsBusy)
    End Sub

    '-----------------------------------------------------------------------------------------
    '  RtsExecute_FC
    '-----------------------------------------------------------------------------------------
    Public Sub RtsExecute_FC()
        ' Same shape as RtsExecute_DRFC, but it applies the FC transition.
        Dim RetValue As Boolean = False
        RtsLock(RtsBusy)
        RtsExecute_FC_In_F_Observe_Occupancy_Status(RetValue)
        RetValue = True
        While (RetValue)
            RtsRunToCompletion(RetValue)
        End While
        RtsUnlock(RtsBusy)
    End Sub


    '-----------------------------------------------------------------------------------------
    '  RtsExecute_DRFC - In State OBSERVE_TVPS_STATUS  
    '-----------------------------------------------------------------------------------------
    Private Sub RtsExecute_DRFC_In_F_Observe_Occupancy_Status(ByRef RetValue As Boolean)

        '------------------------------------------------------------------
        ' Is current state in the hierarchy of this procedure ?
        '------------------------------------------------------------------
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_OBSERVE_TVPS_STATUS) Then
            ' Only OBSERVE_TVPS_STATUS reacts to DRFC; in any other top-level state, RetValue ends
            ' False and nothing changes.
            RtsExecute_DRFC_In_OBSERVE_TVPS_STATUS(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub


    '-----------------------------------------------------------------------------------------
    '  RtsExecute_DRFC - In State  
    '-----------------------------------------------------------------------------------------
    Private Sub RtsExecute_DRFC_In_OBSERVE_TVPS_STATUS(ByRef RetValue As Boolean)

        '------------------------------------------------------------------
        ' Is current state in the hierarchy of this procedure ?
        '------------------------------------------------------------------
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_INCOMING) Then
            ' DRFC turns an incoming sub-state into its outgoing counterpart: UNRELIABLE_INCOMING
            ' into UNRELIABLE_OUTGOING here, and OCCUPIED_INCOMING into OCCUPIED_OUTGOING below.
            ' No passing is reported and the counters stay as they are.
            RtsExit_UNRELIABLE_INCOMING()
            RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "5f291511-781e-4993-89a6-6340748b1ddc", 0, NullString)
            RtsEnter_UNRELIABLE_OUTGOING()
            RetValue = True
            Exit Sub
        End If

        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_INCOMING) Then
            RtsExit_OCCUPIED_INCOMING()
            RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "b8fad355-0c65-4223-af51-18be2bf5374d", 0, NullString)
            RtsEnter_OCCUPIED_OUTGOING()
            RetValue = True
            Exit Sub
        End If
        ' VACANT, UNRELIABLE_OUTGOING, OCCUPIED_OUTGOING and
        ' WAITING_FOR_NOTIFICATION_OF_AVAILABILITY do not react to DRFC.
        RetValue = False
    End Sub


    '-----------------------------------------------------------------------------------------
    '  RtsExecute_FC - In State OBSERVE_TVPS_STATUS  
    '-----------------------------------------------------------------------------------------
    Private Sub RtsExecute_FC_In_F_Observe_Occupancy_Status(ByRef RetValue As Boolean)

        '------------------------------------------------------------------
        ' Is current state in the hierarchy of this procedure ?
        '------------------------------------------------------------------
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_OBSERVE_TVPS_STATUS) Then
            ' Only OBSERVE_TVPS_STATUS reacts to FC; in any other top-level state, RetValue ends
            ' False.
            RtsExecute_FC_In_OBSERVE_TVPS_STATUS(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub


    '-----------------------------------------------------------------------------------------
    '  RtsExecute_FC - In State  
    '-----------------------------------------------------------------------------------------
    Private Sub RtsExecute_FC_In_OBSERVE_TVPS_STATUS(ByRef RetValue As Boolean)

        '------------------------------------------------------------------
        ' Is current state in the hierarchy of this procedure ?
        '------------------------------------------------------------------
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_INCOMING) Then
            ' FC forces the section to VACANT from either unreliable sub-state or either occupied
            ' sub-state. VACANT's entry clears the counters and the last-wheel-out flag, and no
            ' passing is reported.
            RtsExit_UNRELIABLE_INCOMING()
            RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "1b2b6fbb-f719-43ae-9f03-17cbbbf1c0aa", 0, NullString)
            RtsEnter_VACANT()
            RetValue = True
            Exit Sub
        End If

        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_OUTGOING) Then
            RtsExit_UNRELIABLE_OUTGOING()
            RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "3143df51-7be2-4baf-be57-ce7112de7347", 0, NullString)
            RtsEnter_VACANT()
            RetValue = True
            Exit Sub
        End If

        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_INCOMING) Then
            RtsExit_OCCUPIED_INCOMING()
            RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "91c02ab6-38be-4ae3-82c4-8b3ff0bb1e26", 0, NullString)
            RtsEnter_VACANT()
            RetValue = True
            Exit Sub
        End If

        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_OUTGOING) Then
            RtsExit_OCCUPIED_OUTGOING()
            RtsNotify(Me, NotifyEnum.RtsNotify_TransitionAction, "1858e007-c3f8-44fb-b193-9629d6a53338", 0, NullString)
            RtsEnter_VACANT()
            RetValue = True
            Exit Sub
        End If
        ' VACANT and WAITING_FOR_NOTIFICATION_OF_AVAILABILITY do not react to FC.
        RetValue = False
    End Sub

    Private Sub RtsExitSSOf_FALLBACK_MODE()
        ' The RtsExitSSOf_ methods of leaf states only record the identifier in OperatedStates;
        ' FALLBACK_MODE, TECHNICAL_DISTURBANCE and WAITING_FOR_FINISH_BOOTING have no sub-states.
        If Not OperatedStates.Contains("3f4e6b4f-583d-41e2-ad1c-cb196fdfcc1d|") Then OperatedStates = OperatedStates + "3f4e6b4f-583d-41e2-ad1c-cb196fdfcc1d|"
    End Sub

    Private Sub RtsExitSSOf_OBSERVE_TVPS_STATUS()
        If Not OperatedStates.Contains("f0eed534-f589-460b-9a47-a9fdb023a4a0|") Then OperatedStates = OperatedStates + "f0eed534-f589-460b-9a47-a9fdb023a4a0|"
        ' Exits the active sub-state before recording that the parent holds none. If the sub-state
        ' is already NotIn, no case matches and only the reset below happens.
        Select Case RtsCurrent_OBSERVE_TVPS_STATUS

            Case RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_INCOMING
                RtsExit_UNRELIABLE_INCOMING()

            Case RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_OUTGOING
                RtsExit_UNRELIABLE_OUTGOING()

            Case RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_VACANT
                RtsExit_VACANT()

            Case RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_INCOMING
                RtsExit_OCCUPIED_INCOMING()

            Case RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_OUTGOING
                RtsExit_OCCUPIED_OUTGOING()

            Case RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY
                RtsExit_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY()

        End Select
        ' Resetting to NotIn keeps the sub-state rules in RtsRunToCompletion from matching while
        ' the top-level state is elsewhere.
        RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_NotIn_OBSERVE_TVPS_STATUS

    End Sub

    Private Sub RtsExitSSOf_TECHNICAL_DISTURBANCE()
        If Not OperatedStates.Contains("2ea68c6f-7663-4205-ba00-a4a7ff49ef43|") Then OperatedStates = OperatedStates + "2ea68c6f-7663-4205-ba00-a4a7ff49ef43|"
    End Sub

    Private Sub RtsExitSSOf_WAITING_FOR_FINISH_BOOTING()
        If Not OperatedStates.Contains("8a0ff44f-12f0-4d26-b5ec-9951814ffd85|") Then OperatedStates = OperatedStates + "8a0ff44f-12f0-4d26-b5ec-9951814ffd85|"
    End Sub

    Private Sub RtsExitSSOf_UNRELIABLE_INCOMING()
        If Not OperatedStates.Contains("13b9bf39-4d14-4301-afdb-90eb371f6b81|") Then OperatedStates = OperatedStates + "13b9bf39-4d14-4301-afdb-90eb371f6b81|"
    End Sub


    Private Sub RtsExitSSOf_UNRELIABLE_OUTGOING()
        If Not OperatedStates.Contains("06b767af-8f56-45c0-b1fd-977c5180044e|") Then OperatedStates = OperatedStates + "06b767af-8f56-45c0-b1fd-977c5180044e|"
    End Sub


    Private Sub RtsExitSSOf_VACANT()
        If Not OperatedStates.Contains("b56f68b9-3792-4105-a1fa-5c406994f81f|") Then OperatedStates = OperatedStates + "b56f68b9-3792-4105-a1fa-5c406994f81f|"
    End Sub

    Private Sub RtsExitSSOf_OCCUPIED_INCOMING()
        If Not OperatedStates.Contains("ca71900d-9318-467a-8b54-c1d9ba64074a|") Then OperatedStates = OperatedStates + "ca71900d-9318-467a-8b54-c1d9ba64074a|"
    End Sub


    Private Sub RtsExitSSOf_OCCUPIED_OUTGOING()
        If Not OperatedStates.Contains("6bf10105-876a-4e15-b236-f72db8387ef7|") Then OperatedStates = OperatedStates + "6bf10105-876a-4e15-b236-f72db8387ef7|"
    End Sub

    Private Sub RtsExitSSOf_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY()
        If Not OperatedStates.Contains("1c3fe1d6-ea5b-49e3-84d1-9261032deabc|") Then OperatedStates = OperatedStates + "1c3fe1d6-ea5b-49e3-84d1-9261032deabc|"
    End Sub

    '-----------------------------------------------------------------------------------------
    '  SMStep -
    '-----------------------------------------------------------------------------------------
    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)

        '-----------------------------------------------------------------------------------------
        '  Set a default TTL (the implementation can choose to overwrite this value)
        '-----------------------------------------------------------------------------------------
        Dim ValueTTL As Duration = 10000.0
        ' Stores the new time and returns the default TTL; SMQueueStep calls it between message
        ' dispatch and change evaluation.
        CurrentTime = NewCurrentTime

        TTL = ValueTTL

    End Sub

    '-----------------------------------------------------------------------------------------
    '  SMQueueStep -
    '-----------------------------------------------------------------------------------------
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)

        ' First step only. With ChangeEventsActive left False, the loop takes the NotIn initial
        ' rule into WAITING_FOR_FINISH_BOOTING and stops on the next call, because every remaining
        ' rule needs a trigger.
        If SMStarted = False Then
            Dim Onetime As Boolean = True
            While (Onetime)
                RtsRunToCompletion(Onetime)
            End While
            SMStarted = True
        End If
        ' Queued FC and DRFC messages are handled first in each step, so their state changes are
        ' in place before RunChangeEvents evaluates this step's input edges.
        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub

    '-----------------------------------------------------------------------------------------
    '  RunChangeEvents 
    '-----------------------------------------------------------------------------------------
    Public Sub RunChangeEvents()
        ' Handles edges once per step in three stages. First it computes each trigger's rising
        ' edge against the value kept from the previous step and runs one batch of
        ' RtsRunToCompletion calls with change events active. Then it stores the values for the
        ' next step. Finally, while DecrementInPorts reports a pending port change, it replays
        ' single edges one at a time. SomethingChanged only receives the results of
        ' RtsRunToCompletion and decides nothing.
        Dim SomethingChanged As Boolean = False

        '------------------------------------------------------------------------
        'For each event evaluate the change or edge in the event patterns
        'and determine if the corresponding event is to be activated
        'The Guard Event will be evaluated Latching on latches
        '------------------------------------------------------------------------
        Dim Var_T38in_Wheel_Out As Boolean = CType(T38in_Wheel_Out.GetLatchedValue, Boolean)
        ' EvalTrigger is True only when the value is True now and was False when the previous step
        ' stored it.
        ChgFlg3 = EvalTrigger(Var_T38in_Wheel_Out, ChgFlgLast3)
        Dim Var_T37in_Wheel_In As Boolean = CType(T37in_Wheel_In.GetLatchedValue, Boolean)
        ChgFlg14 = EvalTrigger(Var_T37in_Wheel_In, ChgFlgLast14)
        Dim Var_T37in_Wheel_In1 As Boolean = CType(T37in_Wheel_In.GetLatchedValue, Boolean)
        ChgFlg20 = EvalTrigger(Var_T37in_Wheel_In1, ChgFlgLast20)
        Dim Var_D32in_Critical_Failure_TVPS As Boolean = D32in_Critical_Failure_TVPS.GetLatchedValue
        ChgFlg4 = EvalTrigger(Var_D32in_Critical_Failure_TVPS, ChgFlgLast4)
        Dim Var_T38in_Wheel_Out1 As Boolean = CType(T38in_Wheel_Out.GetLatchedValue, Boolean)
        ChgFlg17 = EvalTrigger(Var_T38in_Wheel_Out1, ChgFlgLast17)
        Dim Var_T38in_Wheel_Out2 As Boolean = CType(T38in_Wheel_Out.GetLatchedValue, Boolean)
        ChgFlg8 = EvalTrigger(Var_T38in_Wheel_Out2, ChgFlgLast8)
        ' Trigger expressions need not be ports: triggers 18 and 19 watch whether the difference
        ' counter is zero, using its value from before this step's batch runs.
        Dim Var_Mem_Difference As Boolean = (Mem_Difference = 0)
        ChgFlg18 = EvalTrigger(Var_Mem_Difference, ChgFlgLast18)
        Dim Var_T38in_Wheel_Out3 As Boolean = CType(T38in_Wheel_Out.GetLatchedValue, Boolean)
        ChgFlg15 = EvalTrigger(Var_T38in_Wheel_Out3, ChgFlgLast15)
        ' String triggers compare the latched state string with fixed text, so the edge is the
        ' moment the string starts to equal that text.
        Dim Var_d51out_EST_EfeS_State As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
        ChgFlg26 = EvalTrigger(Var_d51out_EST_EfeS_State, ChgFlgLast26)
        Dim Var_d51out_EST_EfeS_State1 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "INITIALISING")
        ChgFlg28 = EvalTrigger(Var_d51out_EST_EfeS_State1, ChgFlgLast28)
        Dim Var_T37in_Wheel_In2 As Boolean = CType(T37in_Wheel_In.GetLatchedValue, Boolean)
        ChgFlg23 = EvalTrigger(Var_T37in_Wheel_In2, ChgFlgLast23)
        Dim Var_T38in_Wheel_Out4 As Boolean = CType(T38in_Wheel_Out.GetLatchedValue, Boolean)
        ChgFlg12 = EvalTrigger(Var_T38in_Wheel_Out4, ChgFlgLast12)
        Dim Var_T39in_Undefined_Pattern As Boolean = CType(T39in_Undefined_Pattern.GetLatchedValue, Boolean)
        ChgFlg25 = EvalTrigger(Var_T39in_Undefined_Pattern, ChgFlgLast25)
        ' Trigger 5 is True for either of two strings, so a change from BOOTING straight to
        ' NO_OPERATING_VOLTAGE keeps it True and gives no new edge.
        Dim Var_d51out_EST_EfeS_State2 As Boolean = ((d51out_EST_EfeS_State.GetLatchedValue = "BOOTING") Or (d51out_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE"))
        ChgFlg5 = EvalTrigger(Var_d51out_EST_EfeS_State2, ChgFlgLast5)
        Dim Var_T39in_Undefined_Pattern1 As Boolean = CType(T39in_Undefined_Pattern.GetLatchedValue, Boolean)
        ChgFlg16 = EvalTrigger(Var_T39in_Undefined_Pattern1, ChgFlgLast16)
        Dim Var_T39in_Undefined_Pattern2 As Boolean = CType(T39in_Undefined_Pattern.GetLatchedValue, Boolean)
        ChgFlg21 = EvalTrigger(Var_T39in_Undefined_Pattern2, ChgFlgLast21)
        Dim Var_T37in_Wheel_In3 As Boolean = CType(T37in_Wheel_In.GetLatchedValue, Boolean)
        ChgFlg11 = EvalTrigger(Var_T37in_Wheel_In3, ChgFlgLast11)
        ' Inverted input: a rise of Not d14n_Monitoring_Time is a fall of the monitoring input.
        Dim Var_d14n_Monitoring_Time As Boolean = (Not d14n_Monitoring_Time.GetLatchedValue)
        ChgFlg22 = EvalTrigger(Var_d14n_Monitoring_Time, ChgFlgLast22)
        ' Trigger 10 rises when wheel-in or the undefined pattern makes the combined value go
        ' True; if one of them was already True, a rise of the other gives no edge.
        Dim Var_T37in_Wheel_In4 As Boolean = (T37in_Wheel_In.GetLatchedValue Or T39in_Undefined_Pattern.GetLatchedValue)
        ChgFlg10 = EvalTrigger(Var_T37in_Wheel_In4, ChgFlgLast10)
        Dim Var_T37in_Wheel_In5 As Boolean = CType(T37in_Wheel_In.GetLatchedValue, Boolean)
        ChgFlg7 = EvalTrigger(Var_T37in_Wheel_In5, ChgFlgLast7)
        Dim Var_T38in_Wheel_Out5 As Boolean = CType(T38in_Wheel_Out.GetLatchedValue, Boolean)
        ChgFlg9 = EvalTrigger(Var_T38in_Wheel_Out5, ChgFlgLast9)
        Dim Var_T39in_Undefined_Pattern3 As Boolean = CType(T39in_Undefined_Pattern.GetLatchedValue, Boolean)
        ChgFlg13 = EvalTrigger(Var_T39in_Undefined_Pattern3, ChgFlgLast13)
        Dim Var_d51out_EST_EfeS_State3 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
        ChgFlg6 = EvalTrigger(Var_d51out_EST_EfeS_State3, ChgFlgLast6)
        Dim Var_T37in_Wheel_In6 As Boolean = CType(T37in_Wheel_In.GetLatchedValue, Boolean)
        ChgFlg2 = EvalTrigger(Var_T37in_Wheel_In6, ChgFlgLast2)
        Dim Var_d51out_EST_EfeS_State4 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "BOOTING")
        ChgFlg1 = EvalTrigger(Var_d51out_EST_EfeS_State4, ChgFlgLast1)
        Dim Var_T38in_Wheel_Out6 As Boolean = CType(T38in_Wheel_Out.GetLatchedValue, Boolean)
        ChgFlg24 = EvalTrigger(Var_T38in_Wheel_Out6, ChgFlgLast24)
        Dim Var_Mem_Difference1 As Boolean = (Mem_Difference = 0)
        ChgFlg19 = EvalTrigger(Var_Mem_Difference1, ChgFlgLast19)
        ' Inverted again: trigger 27 rises when the critical failure clears, the counterpart of
        ' trigger 4.
        Dim Var_D32in_Critical_Failure_TVPS1 As Boolean = (Not D32in_Critical_Failure_TVPS.GetLatchedValue)
        ChgFlg27 = EvalTrigger(Var_D32in_Critical_Failure_TVPS1, ChgFlgLast27)
        ' The edges of this step, kept for the replay below: each branch there overwrites all
        ' ChgFlg values, and a self-transition of the batch clears its own flag.
        Dim Evt3 As Boolean = ChgFlg3
        Dim Evt14 As Boolean = ChgFlg14
        Dim Evt20 As Boolean = ChgFlg20
        Dim Evt4 As Boolean = ChgFlg4
        Dim Evt17 As Boolean = ChgFlg17
        Dim Evt8 As Boolean = ChgFlg8
        Dim Evt18 As Boolean = ChgFlg18
        Dim Evt15 As Boolean = ChgFlg15
        Dim Evt26 As Boolean = ChgFlg26
        Dim Evt28 As Boolean = ChgFlg28
        Dim Evt23 As Boolean = ChgFlg23
        Dim Evt12 As Boolean = ChgFlg12
        Dim Evt25 As Boolean = ChgFlg25
        Dim Evt5 As Boolean = ChgFlg5
        Dim Evt16 As Boolean = ChgFlg16
        Dim Evt21 As Boolean = ChgFlg21
        Dim Evt11 As Boolean = ChgFlg11
        Dim Evt22 As Boolean = ChgFlg22
        Dim Evt10 As Boolean = ChgFlg10
        Dim Evt7 As Boolean = ChgFlg7
        Dim Evt9 As Boolean = ChgFlg9
        Dim Evt13 As Boolean = ChgFlg13
        Dim Evt6 As Boolean = ChgFlg6
        Dim Evt2 As Boolean = ChgFlg2
        Dim Evt1 As Boolean = ChgFlg1
        Dim Evt24 As Boolean = ChgFlg24
        Dim Evt19 As Boolean = ChgFlg19
        Dim Evt27 As Boolean = ChgFlg27

        ' Cleared so that the batch starts with no state marked as operated. The 28 calls, one per
        ' trigger, each fire at most one rule, which limits how many transitions one step can
        ' take; a call with nothing left to fire just sets SomethingChanged to False.
        OperatedStates = ""
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)
        RtsRunToCompletion(SomethingChanged, True)

        '-----------------------------------------------------------
        ' We next set the Previous Value.
        '-----------------------------------------------------------
        ChgFlgLast3 = Var_T38in_Wheel_Out
        ChgFlgLast14 = Var_T37in_Wheel_In
        ChgFlgLast20 = Var_T37in_Wheel_In1
        ChgFlgLast4 = Var_D32in_Critical_Failure_TVPS
        ChgFlgLast17 = Var_T38in_Wheel_Out1
        ChgFlgLast8 = Var_T38in_Wheel_Out2
        ' The stored values are the ones read before the batch. A difference that reaches zero
        ' during the batch therefore still compares as False to True in the next step and raises
        ' triggers 18 and 19.
        ChgFlgLast18 = Var_Mem_Difference
        ChgFlgLast15 = Var_T38in_Wheel_Out3
        ChgFlgLast26 = Var_d51out_EST_EfeS_State
        ChgFlgLast28 = Var_d51out_EST_EfeS_State1
        ChgFlgLast23 = Var_T37in_Wheel_In2
        ChgFlgLast12 = Var_T38in_Wheel_Out4
        ChgFlgLast25 = Var_T39in_Undefined_Pattern
        ChgFlgLast5 = Var_d51out_EST_EfeS_State2
        ChgFlgLast16 = Var_T39in_Undefined_Pattern1
        ChgFlgLast21 = Var_T39in_Undefined_Pattern2
        ChgFlgLast11 = Var_T37in_Wheel_In3
        ChgFlgLast22 = Var_d14n_Monitoring_Time
        ChgFlgLast10 = Var_T37in_Wheel_In4
        ChgFlgLast7 = Var_T37in_Wheel_In5
        ChgFlgLast9 = Var_T38in_Wheel_Out5
        ChgFlgLast13 = Var_T39in_Undefined_Pattern3
        ChgFlgLast6 = Var_d51out_EST_EfeS_State3
        ChgFlgLast2 = Var_T37in_Wheel_In6
        ChgFlgLast1 = Var_d51out_EST_EfeS_State4
        ChgFlgLast24 = Var_T38in_Wheel_Out6
        ChgFlgLast19 = Var_Mem_Difference1
        ChgFlgLast27 = Var_D32in_Critical_Failure_TVPS1

        '------------------------------------------------------------------
        ' Main Loop for a Delta Cycle
        '------------------------------------------------------------------
        While DecrementInPorts()
            ' Delta cycle, repeated as long as DecrementInPorts reports a pending port change.
            ' Each pass reads every trigger expression twice: with the ports masked as the
            ' reference, and unmasked as the current value.
            MaskInPorts(True)
            '------------------------------------------------------------------------
            'For each event evaluate the change or edge in the event patterns
            'and determine if the corresponding event is to be activated
            'The Guard Event will be evaluated Latching on latches
            '------------------------------------------------------------------------
            Dim Ref_T38in_Wheel_Out As Boolean = CType(T38in_Wheel_Out.GetLatchedValue, Boolean)
            Dim Ref_T37in_Wheel_In As Boolean = CType(T37in_Wheel_In.GetLatchedValue, Boolean)
            Dim Ref_T37in_Wheel_In1 As Boolean = CType(T37in_Wheel_In.GetLatchedValue, Boolean)
            Dim Ref_D32in_Critical_Failure_TVPS As Boolean = D32in_Critical_Failure_TVPS.GetLatchedValue
            Dim Ref_T38in_Wheel_Out1 As Boolean = CType(T38in_Wheel_Out.GetLatchedValue, Boolean)
            Dim Ref_T38in_Wheel_Out2 As Boolean = CType(T38in_Wheel_Out.GetLatchedValue, Boolean)
            Dim Ref_Mem_Difference As Boolean = (Mem_Difference = 0)
            Dim Ref_T38in_Wheel_Out3 As Boolean = CType(T38in_Wheel_Out.GetLatchedValue, Boolean)
            Dim Ref_d51out_EST_EfeS_State As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
            Dim Ref_d51out_EST_EfeS_State1 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "INITIALISING")
            Dim Ref_T37in_Wheel_In2 As Boolean = CType(T37in_Wheel_In.GetLatchedValue, Boolean)
            Dim Ref_T38in_Wheel_Out4 As Boolean = CType(T38in_Wheel_Out.GetLatchedValue, Boolean)
            Dim Ref_T39in_Undefined_Pattern As Boolean = CType(T39in_Undefined_Pattern.GetLatchedValue, Boolean)
            Dim Ref_d51out_EST_EfeS_State2 As Boolean = ((d51out_EST_EfeS_State.GetLatchedValue = "BOOTING") Or (d51out_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE"))
            Dim Ref_T39in_Undefined_Pattern1 As Boolean = CType(T39in_Undefined_Pattern.GetLatchedValue, Boolean)
            Dim Ref_T39in_Undefined_Pattern2 As Boolean = CType(T39in_Undefined_Pattern.GetLatchedValue, Boolean)
            Dim Ref_T37in_Wheel_In3 As Boolean = CType(T37in_Wheel_In.GetLatchedValue, Boolean)
            Dim Ref_d14n_Monitoring_Time As Boolean = (Not d14n_Monitoring_Time.GetLatchedValue)
            Dim Ref_T37in_Wheel_In4 As Boolean = (T37in_Wheel_In.GetLatchedValue Or T39in_Undefined_Pattern.GetLatchedValue)
            Dim Ref_T37in_Wheel_In5 As Boolean = CType(T37in_Wheel_In.GetLatchedValue, Boolean)
            Dim Ref_T38in_Wheel_Out5 As Boolean = CType(T38in_Wheel_Out.GetLatchedValue, Boolean)
            Dim Ref_T39in_Undefined_Pattern3 As Boolean = CType(T39in_Undefined_Pattern.GetLatchedValue, Boolean)
            Dim Ref_d51out_EST_EfeS_State3 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
            Dim Ref_T37in_Wheel_In6 As Boolean = CType(T37in_Wheel_In.GetLatchedValue, Boolean)
            Dim Ref_d51out_EST_EfeS_State4 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "BOOTING")
            Dim Ref_T38in_Wheel_Out6 As Boolean = CType(T38in_Wheel_Out.GetLatchedValue, Boolean)
            Dim Ref_Mem_Difference1 As Boolean = (Mem_Difference = 0)
            Dim Ref_D32in_Critical_Failure_TVPS1 As Boolean = (Not D32in_Critical_Failure_TVPS.GetLatchedValue)
            ' The Cur values below are read after unmasking. A trigger is replayed only when its
            ' expression is False in the reference reading and True in the current one.
            MaskInPorts(False)

            Dim Cur_T38in_Wheel_Out As Boolean = CType(T38in_Wheel_Out.GetLatchedValue, Boolean)
            Dim Cur_T37in_Wheel_In As Boolean = CType(T37in_Wheel_In.GetLatchedValue, Boolean)
            Dim Cur_T37in_Wheel_In1 As Boolean = CType(T37in_Wheel_In.GetLatchedValue, Boolean)
            Dim Cur_D32in_Critical_Failure_TVPS As Boolean = D32in_Critical_Failure_TVPS.GetLatchedValue
            Dim Cur_T38in_Wheel_Out1 As Boolean = CType(T38in_Wheel_Out.GetLatchedValue, Boolean)
            Dim Cur_T38in_Wheel_Out2 As Boolean = CType(T38in_Wheel_Out.GetLatchedValue, Boolean)
            Dim Cur_Mem_Difference As Boolean = (Mem_Difference = 0)
            Dim Cur_T38in_Wheel_Out3 As Boolean = CType(T38in_Wheel_Out.GetLatchedValue, Boolean)
            Dim Cur_d51out_EST_EfeS_State As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
            Dim Cur_d51out_EST_EfeS_State1 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "INITIALISING")
            Dim Cur_T37in_Wheel_In2 As Boolean = CType(T37in_Wheel_In.GetLatchedValue, Boolean)
            Dim Cur_T38in_Wheel_Out4 As Boolean = CType(T38in_Wheel_Out.GetLatchedValue, Boolean)
            Dim Cur_T39in_Undefined_Pattern As Boolean = CType(T39in_Undefined_Pattern.GetLatchedValue, Boolean)
            Dim Cur_d51out_EST_EfeS_State2 As Boolean = ((d51out_EST_EfeS_State.GetLatchedValue = "BOOTING") Or (d51out_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE"))
            Dim Cur_T39in_Undefined_Pattern1 As Boolean = CType(T39in_Undefined_Pattern.GetLatchedValue, Boolean)
            Dim Cur_T39in_Undefined_Pattern2 As Boolean = CType(T39in_Undefined_Pattern.GetLatchedValue, Boolean)
            Dim Cur_T37in_Wheel_In3 As Boolean = CType(T37in_Wheel_In.GetLatchedValue, Boolean)
            Dim Cur_d14n_Monitoring_Time As Boolean = (Not d14n_Monitoring_Time.GetLatchedValue)
            Dim Cur_T37in_Wheel_In4 As Boolean = (T37in_Wheel_In.GetLatchedValue Or T39in_Undefined_Pattern.GetLatchedValue)
            Dim Cur_T37in_Wheel_In5 As Boolean = CType(T37in_Wheel_In.GetLatchedValue, Boolean)
            Dim Cur_T38in_Wheel_Out5 As Boolean = CType(T38in_Wheel_Out.GetLatchedValue, Boolean)
            Dim Cur_T39in_Undefined_Pattern3 As Boolean = CType(T39in_Undefined_Pattern.GetLatchedValue, Boolean)
            Dim Cur_d51out_EST_EfeS_State3 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
            Dim Cur_T37in_Wheel_In6 As Boolean = CType(T37in_Wheel_In.GetLatchedValue, Boolean)
            Dim Cur_d51out_EST_EfeS_State4 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "BOOTING")
            Dim Cur_T38in_Wheel_Out6 As Boolean = CType(T38in_Wheel_Out.GetLatchedValue, Boolean)
            Dim Cur_Mem_Difference1 As Boolean = (Mem_Difference = 0)
            Dim Cur_D32in_Critical_Failure_TVPS1 As Boolean = (Not D32in_Critical_Failure_TVPS.GetLatchedValue)

            ' Replay of one edge. It runs only if the edge was also found at the start of the step
            ' (Evt3), and it sets trigger 3 alone True and all others False, so the following
            ' RtsRunToCompletion call can fire only the rules that read trigger 3. The blocks
            ' below do the same for each trigger, in the order of the first batch.
            If (Evt3 And Cur_T38in_Wheel_Out And Not (Ref_T38in_Wheel_Out)) Then
                ChgFlg3 = True
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                ' Cleared again so that states operated in the main batch or in an earlier replay
                ' do not block this replay's rule.
                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt14 And Cur_T37in_Wheel_In And Not (Ref_T37in_Wheel_In)) Then
                ChgFlg3 = False
                ChgFlg14 = True
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt20 And Cur_T37in_Wheel_In1 And Not (Ref_T37in_Wheel_In1)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = True
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            ' A critical-failure edge replayed alone can still move OBSERVE_TVPS_STATUS to
            ' TECHNICAL_DISTURBANCE, because OperatedStates has just been cleared and the parent
            ' is no longer marked.
            If (Evt4 And Cur_D32in_Critical_Failure_TVPS And Not (Ref_D32in_Critical_Failure_TVPS)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = True
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt17 And Cur_T38in_Wheel_Out1 And Not (Ref_T38in_Wheel_Out1)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = True
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt8 And Cur_T38in_Wheel_Out2 And Not (Ref_T38in_Wheel_Out2)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = True
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt18 And Cur_Mem_Difference And Not (Ref_Mem_Difference)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = True
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt15 And Cur_T38in_Wheel_Out3 And Not (Ref_T38in_Wheel_Out3)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = True
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt26 And Cur_d51out_EST_EfeS_State And Not (Ref_d51out_EST_EfeS_State)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = True
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            ' A replay of trigger 28 goes through both booting rules in order again, so the
            ' critical failure latched at replay time picks TECHNICAL_DISTURBANCE or normal
            ' observation; if the main batch already left WAITING_FOR_FINISH_BOOTING, neither rule
            ' matches.
            If (Evt28 And Cur_d51out_EST_EfeS_State1 And Not (Ref_d51out_EST_EfeS_State1)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = True
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt23 And Cur_T37in_Wheel_In2 And Not (Ref_T37in_Wheel_In2)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = True
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt12 And Cur_T38in_Wheel_Out4 And Not (Ref_T38in_Wheel_Out4)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = True
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt25 And Cur_T39in_Undefined_Pattern And Not (Ref_T39in_Undefined_Pattern)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = True
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt5 And Cur_d51out_EST_EfeS_State2 And Not (Ref_d51out_EST_EfeS_State2)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = True
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt16 And Cur_T39in_Undefined_Pattern1 And Not (Ref_T39in_Undefined_Pattern1)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = True
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt21 And Cur_T39in_Undefined_Pattern2 And Not (Ref_T39in_Undefined_Pattern2)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = True
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt11 And Cur_T37in_Wheel_In3 And Not (Ref_T37in_Wheel_In3)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = True
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            ' A replayed fall of the monitoring input ends
            ' WAITING_FOR_NOTIFICATION_OF_AVAILABILITY only if the section is still waiting; in
            ' any other sub-state, the flag matches no rule.
            If (Evt22 And Cur_d14n_Monitoring_Time And Not (Ref_d14n_Monitoring_Time)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = True
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt10 And Cur_T37in_Wheel_In4 And Not (Ref_T37in_Wheel_In4)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = True
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt7 And Cur_T37in_Wheel_In5 And Not (Ref_T37in_Wheel_In5)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = True
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt9 And Cur_T38in_Wheel_Out5 And Not (Ref_T38in_Wheel_Out5)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = True
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt13 And Cur_T39in_Undefined_Pattern3 And Not (Ref_T39in_Undefined_Pattern3)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = True
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt6 And Cur_d51out_EST_EfeS_State3 And Not (Ref_d51out_EST_EfeS_State3)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = True
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt2 And Cur_T37in_Wheel_In6 And Not (Ref_T37in_Wheel_In6)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = True
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt1 And Cur_d51out_EST_EfeS_State4 And Not (Ref_d51out_EST_EfeS_State4)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = True
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt24 And Cur_T38in_Wheel_Out6 And Not (Ref_T38in_Wheel_Out6)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = True
                ChgFlg19 = False
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt19 And Cur_Mem_Difference1 And Not (Ref_Mem_Difference1)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = True
                ChgFlg27 = False

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
            If (Evt27 And Cur_D32in_Critical_Failure_TVPS1 And Not (Ref_D32in_Critical_Failure_TVPS1)) Then
                ChgFlg3 = False
                ChgFlg14 = False
                ChgFlg20 = False
                ChgFlg4 = False
                ChgFlg17 = False
                ChgFlg8 = False
                ChgFlg18 = False
                ChgFlg15 = False
                ChgFlg26 = False
                ChgFlg28 = False
                ChgFlg23 = False
                ChgFlg12 = False
                ChgFlg25 = False
                ChgFlg5 = False
                ChgFlg16 = False
                ChgFlg21 = False
                ChgFlg11 = False
                ChgFlg22 = False
                ChgFlg10 = False
                ChgFlg7 = False
                ChgFlg9 = False
                ChgFlg13 = False
                ChgFlg6 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg24 = False
                ChgFlg19 = False
                ChgFlg27 = True

                OperatedStates = ""
                RtsRunToCompletion(SomethingChanged, True)
            End If
        End While

        ' All flags end False, so no edge stays set between steps; the next RunChangeEvents
        ' rebuilds them from EvalTrigger.
        ChgFlg3 = False
        ChgFlg14 = False
        ChgFlg20 = False
        ChgFlg4 = False
        ChgFlg17 = False
        ChgFlg8 = False
        ChgFlg18 = False
        ChgFlg15 = False
        ChgFlg26 = False
        ChgFlg28 = False
        ChgFlg23 = False
        ChgFlg12 = False
        ChgFlg25 = False
        ChgFlg5 = False
        ChgFlg16 = False
        ChgFlg21 = False
        ChgFlg11 = False
        ChgFlg22 = False
        ChgFlg10 = False
        ChgFlg7 = False
        ChgFlg9 = False
        ChgFlg13 = False
        ChgFlg6 = False
        ChgFlg2 = False
        ChgFlg1 = False
        ChgFlg24 = False
        ChgFlg19 = False
        ChgFlg27 = False
    End Sub

    ''' <summary>
    ''' Gate for every triggered rule. It returns True only when change events are active for the
    ''' call, the rule's source-state identifier followed by a pipe is not in OperatedStates, and
    ''' the trigger flag is set. A False ChangeEventActive therefore disables every triggered rule
    ''' regardless of the flags.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        Dim RetValue As Boolean = False
        '-----------------------------------------------------
        ' ChangeEventActive allows All Change Events to occur
        '-----------------------------------------------------
        If (ChangeEventActive) Then
            If Not OperatedStates.Contains(ThisState + "|") Then
                If (ExprValue) Then
                    RetValue = True
                End If
            End If
        End If
        Return RetValue
    End Function

    ''' <summary>
    ''' Rising-edge test: a current True with a previous False gives True; every other pair gives
    ''' False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        Dim RetValue As Boolean = False
        If ExprValue And Not LastExprValue Then
            RetValue = True
        End If
        Return RetValue
    End Function

    ''' <summary>
    ''' Uses Or rather than OrElse, so each port's Decrement is called on every pass even after one
    ''' has returned True; the result is True when any of them returned True.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        Dim EvalValue As Boolean = False
        EvalValue = (EvalValue Or d14n_Monitoring_Time.Decrement)
        EvalValue = (EvalValue Or D26in_Con_Variant_A_is_used.Decrement)
        EvalValue = (EvalValue Or D28in_Con_t_Delay_Of_Notification_Of_Availability.Decrement)
        EvalValue = (EvalValue Or D32in_Critical_Failure_TVPS.Decrement)
        EvalValue = (EvalValue Or d51out_EST_EfeS_State.Decrement)
        EvalValue = (EvalValue Or p4in.Decrement)
        EvalValue = (EvalValue Or p5in.Decrement)
        EvalValue = (EvalValue Or T37in_Wheel_In.Decrement)
        EvalValue = (EvalValue Or T38in_Wheel_Out.Decrement)
        EvalValue = (EvalValue Or T39in_Undefined_Pattern.Decrement)
        Return EvalValue
    End Function

    ''' <summary>
    ''' Masks or unmasks all ten input ports together, so the reference readings in RunChangeEvents
    ''' see every port in the same condition.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)
        d14n_Monitoring_Time.Mask(What)
        D26in_Con_Variant_A_is_used.Mask(What)
        D28in_Con_t_Delay_Of_Notification_Of_Availability.Mask(What)
        D32in_Critical_Failure_TVPS.Mask(What)
        d51out_EST_EfeS_State.Mask(What)
        p4in.Mask(What)
        p5in.Mask(What)
        T37in_Wheel_In.Mask(What)
        T38in_Wheel_Out.Mask(What)
        T39in_Undefined_Pattern.Mask(What)
    End Sub

    ''' <summary>
    ''' SMQueued member through which the framework reaches this instance's queue; it is
    ''' Overridable, so a subclass can supply a different queue.
    ''' </summary>
    Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
        Return TheQueue
    End Function

#End Region

#Region " SMQueue Management "
    ''' <summary>
    ''' Queue that routes each message to the execute method of the target instance.
    ''' </summary>
    Protected Class F_Observe_Occupancy_StatusSMQueue
        Inherits SMQueue
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            ' The sender is stored on the target before dispatch, so the handler can read it
            ' through the Sender field.
            Dim TCTarget As F_Observe_Occupancy_Status = CType(Target, F_Observe_Occupancy_Status)
            TCTarget.Sender = Msg.GetSender()
            ' Message ids 15 and 54 select the DRFC and FC handlers, and any other id is ignored.
            ' CType throws InvalidCastException if either id arrives with a different message
            ' class.
            Select Case Msg.GetId()

                Case 15
                    Dim MyMsg As Execute_DRFC = CType(Msg, Execute_DRFC)
                    TCTarget.RtsExecute_DRFC()

                Case 54
                    Dim MyMsg As Execute_FC = CType(Msg, Execute_FC)
                    TCTarget.RtsExecute_FC()

            End Select

        End Sub
    End Class

#End Region

    ''' <summary>
    ''' Adds nothing to TypeConverterBase; the attribute callbacks call the shared TypeConverterBase
    ''' conversion methods directly.
    ''' </summary>
    Public Class TypeConverter
        Inherits SMSupport.TypeConverterBase
    End Class

    ''' <summary>
    ''' Sub-state values; NotIn_OBSERVE_TVPS_STATUS means the parent is not active. The attribute
    ''' callbacks name this type as a string when converting values to and from text.
    ''' </summary>
    Public Enum RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States As Integer
        RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_INCOMING = 0
        RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_OUTGOING = 1
        RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_VACANT = 2
        RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_INCOMING = 3
        RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_OUTGOING = 4
        RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY = 5
        RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_NotIn_OBSERVE_TVPS_STATUS = 6
    End Enum

    ''' <summary>
    ''' Top-level values; NotIn_F_Observe_Occupancy_Status holds only from SMGInitialize until the
    ''' initial rule runs in the first step.
    ''' </summary>
    Public Enum RtsF_Observe_Occupancy_Status_States As Integer
        RtsF_Observe_Occupancy_Status_States_FALLBACK_MODE = 0
        RtsF_Observe_Occupancy_Status_States_OBSERVE_TVPS_STATUS = 1
        RtsF_Observe_Occupancy_Status_States_TECHNICAL_DISTURBANCE = 2
        RtsF_Observe_Occupancy_Status_States_WAITING_FOR_FINISH_BOOTING = 3
        RtsF_Observe_Occupancy_Status_States_NotIn_F_Observe_Occupancy_Status = 4
    End Enum
End Class
End Namespace
