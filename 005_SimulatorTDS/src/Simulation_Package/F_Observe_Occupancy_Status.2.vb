' Simulates occupancy observation as a two-level state machine. The top level follows the EfeS
' state string and the critical-failure input. While the top level is OBSERVE_TVPS_STATUS, a
' substate follows wheel-in, wheel-out and undefined-pattern edges, counts axles, and writes an
' occupancy text, filling level, last-wheel-out flag and change-trigger events. SMQueueStep drives
' each step: on its first call it runs the start transition, then it dispatches queued Execute_FC
' and Execute_DRFC messages, then it calls RunChangeEvents. RunChangeEvents turns input conditions
' into rising-edge flags and calls RtsRunToCompletion repeatedly; each call fires at most one
' transition, and OperatedStates stops a state from taking a second edge-driven transition in the
' same pass.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports SMSupport
Imports SimSupport

Namespace Simulation_Package

''' <summary>
''' ToolboxItem(False) keeps the class out of the designer toolbox. Implementing SMQueued lets
''' callers drive the machine through SMQueueStep. All states, counters and change flags are
''' instance fields, so each instance observes only its own ports.
''' </summary>
<ToolboxItem(False)> _
Public Class F_Observe_Occupancy_Status
    Implements SMQueued


    ''' <summary>
    ''' Substates that exist only inside OBSERVE_TVPS_STATUS. NotIn_OBSERVE_TVPS_STATUS marks that
    ''' none of them is active, and RtsExitSSOf_OBSERVE_TVPS_STATUS sets it whenever the parent is
    ''' left.
    ''' </summary>
    Public Enum RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States
        RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_INCOMING = 0
        RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_OUTGOING = 1
        RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_VACANT = 2
        RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_INCOMING = 3
        RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_OUTGOING = 4
        RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY = 5
        RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_NotIn_OBSERVE_TVPS_STATUS = 6
    End Enum
    ''' <summary>
    ''' Top-level states. NotIn_F_Observe_Occupancy_Status is the value set by SMGInitialize, and
    ''' the start branch of RtsRunToCompletion leaves it exactly once.
    ''' </summary>
    Public Enum RtsF_Observe_Occupancy_Status_States
        RtsF_Observe_Occupancy_Status_States_FALLBACK_MODE = 0
        RtsF_Observe_Occupancy_Status_States_OBSERVE_TVPS_STATUS = 1
        RtsF_Observe_Occupancy_Status_States_TECHNICAL_DISTURBANCE = 2
        RtsF_Observe_Occupancy_Status_States_WAITING_FOR_FINISH_BOOTING = 3
        RtsF_Observe_Occupancy_Status_States_NotIn_F_Observe_Occupancy_Status = 4
    End Enum

    ''' <summary>
    ''' Current top-level state. Every top-level branch in RtsRunToCompletion and both Execute
    ''' handlers test it first.
    ''' </summary>
    Private RtsCurrent_F_Observe_Occupancy_Status As RtsF_Observe_Occupancy_Status_States
    ''' <summary>
    ''' Current substate. It is NotIn whenever the top level is not OBSERVE_TVPS_STATUS, because
    ''' leaving the parent resets it and only the default entry sets it again after the parent is
    ''' entered. The substate branches test only this field, so that rule is what keeps them from
    ''' firing outside the parent.
    ''' </summary>
    Private RtsCurrent_OBSERVE_TVPS_STATUS As RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States
    ''' <summary>
    ''' Lock held by SMGInitialize, RtsExecute_DRFC and RtsExecute_FC while they change state.
    ''' </summary>
    Private RtsBusy As RtsSemaphore



    ''' <summary>
    ''' Each numbered pair belongs to one trigger condition in RunChangeEvents. ChgFlgLastN holds
    ''' that condition's value sampled at the start of the previous pass. ChgFlgN is True while a
    ''' rising edge of the condition waits to be handled in the current pass. The numbers match the
    ''' flags tested in RtsRunToCompletion.
    ''' </summary>
    Private ChgFlgLast3 As Boolean
    Private ChgFlg3 As Boolean
    Private ChgFlgLast14 As Boolean
    Private ChgFlg14 As Boolean
    Private ChgFlgLast20 As Boolean
    Private ChgFlg20 As Boolean
    Private ChgFlgLast4 As Boolean
    Private ChgFlg4 As Boolean
    Private ChgFlgLast17 As Boolean
    Private ChgFlg17 As Boolean
    Private ChgFlgLast8 As Boolean
    Private ChgFlg8 As Boolean
    Private ChgFlgLast18 As Boolean
    Private ChgFlg18 As Boolean
    Private ChgFlgLast15 As Boolean
    Private ChgFlg15 As Boolean
    Private ChgFlgLast26 As Boolean
    Private ChgFlg26 As Boolean
    Private ChgFlgLast28 As Boolean
    Private ChgFlg28 As Boolean
    Private ChgFlgLast23 As Boolean
    Private ChgFlg23 As Boolean
    Private ChgFlgLast12 As Boolean
    Private ChgFlg12 As Boolean
    Private ChgFlgLast25 As Boolean
    Private ChgFlg25 As Boolean
    Private ChgFlgLast5 As Boolean
    Private ChgFlg5 As Boolean
    Private ChgFlgLast16 As Boolean
    Private ChgFlg16 As Boolean
    Private ChgFlgLast21 As Boolean
    Private ChgFlg21 As Boolean
    Private ChgFlgLast11 As Boolean
    Private ChgFlg11 As Boolean
    Private ChgFlgLast22 As Boolean
    Private ChgFlg22 As Boolean
    Private ChgFlgLast10 As Boolean
    Private ChgFlg10 As Boolean
    Private ChgFlgLast7 As Boolean
    Private ChgFlg7 As Boolean
    Private ChgFlgLast9 As Boolean
    Private ChgFlg9 As Boolean
    Private ChgFlgLast13 As Boolean
    Private ChgFlg13 As Boolean
    Private ChgFlgLast6 As Boolean
    Private ChgFlg6 As Boolean
    Private ChgFlgLast2 As Boolean
    Private ChgFlg2 As Boolean
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private ChgFlgLast24 As Boolean
    Private ChgFlg24 As Boolean
    Private ChgFlgLast19 As Boolean
    Private ChgFlg19 As Boolean
    Private ChgFlgLast27 As Boolean
    Private ChgFlg27 As Boolean

    Private Const TickDivider As Single = 0.05!
    Private CurrentTime As Time 'Current Time
    'Declarations for SMG
    Private OperatedStates As String = ""
    ''' <summary>
    ''' Becomes True after the first SMQueueStep has run the start transition, so that start loop
    ''' runs only once per instance.
    ''' </summary>
    Private SMStarted As Boolean
    ''' <summary>
    ''' Sender of the message being dispatched, written by the queue before the handler runs.
    ''' </summary>
    Protected Sender As Object

    ''' <summary>
    ''' Per-instance message queue, read through GetQueue rather than directly.
    ''' </summary>
    Private TheQueue As New F_Observe_Occupancy_StatusSMQueue

    ''' <summary>
    ''' Framework core shown the current state: each RtsEnter_ method passes it the state ID and the
    ''' state's readable name.
    ''' </summary>
    Private WithEvents SimCore As OSimDeviceCore

    ''' <summary>
    ''' Read once at each default entry of OBSERVE_TVPS_STATUS. True starts in UNRELIABLE_OUTGOING,
    ''' False in UNRELIABLE_INCOMING.
    ''' </summary>
    Protected D26in_Con_Variant_A_is_used As OInputPort(Of Boolean)
    ''' <summary>
    ''' Receives the occupancy text of each substate entered, or "technical disturbed" on entry to
    ''' TECHNICAL_DISTURBANCE.
    ''' </summary>
    Protected d9out_Occupancy_Status As OOutputPort(Of String)
    ''' <summary>
    ''' Read as a Boolean and sampled once per pass. Its rising edges drive the wheel-in substate
    ''' branches and the entered-axle count.
    ''' </summary>
    Protected T37in_Wheel_In As OInputPort(Of PulsedIn)
    Protected T38in_Wheel_Out As OInputPort(Of PulsedIn)

    ''' <summary>
    ''' Axle counters. Entry to OBSERVE_TVPS_STATUS (through cOp4_Reset_Count) zeroes them, and
    ''' entry to VACANT zeroes them inline.
    ''' </summary>
    Dim Mem_EnteredAxles As Integer
    Dim Mem_ExitedAxles As Integer
    ''' <summary>
    ''' Entered minus exited, recomputed after each counted axle. It can go negative, for example
    ''' after a wheel-out while VACANT. Its reaching 0 is the only way OCCUPIED_OUTGOING leaves for
    ''' VACANT or for waiting.
    ''' </summary>
    Dim Mem_Difference As Integer

    ''' <summary>
    ''' A rising edge moves substates into UNRELIABLE_INCOMING. It never changes the counters.
    ''' </summary>
    Protected T39in_Undefined_Pattern As OInputPort(Of PulsedIn)
    ''' <summary>
    ''' A rising edge leaves OBSERVE_TVPS_STATUS for TECHNICAL_DISTURBANCE. A falling edge re-enters
    ''' observation through the default entry. Its latched value also splits the INITIALISING
    ''' branches.
    ''' </summary>
    Protected D32in_Critical_Failure_TVPS As OInputPort(Of Boolean)
    ''' <summary>
    ''' Input port carrying the EfeS state as a string. Only the literals FALLBACK_MODE,
    ''' INITIALISING, BOOTING and NO_OPERATING_VOLTAGE affect transitions.
    ''' </summary>
    Protected d51out_EST_EfeS_State As OInputPort(Of String)
    ''' <summary>
    ''' Receives Mem_Difference right after each counted axle.
    ''' </summary>
    Protected d10out_Fillinglevel As OOutputPort(Of Integer)
    ''' <summary>
    ''' Set True when the difference reaches 0 in OCCUPIED_OUTGOING. Set False on VACANT entry, and
    ''' on leaving the waiting state by wheel-in or undefined pattern.
    ''' </summary>
    Protected d16out_Last_Wheel_Out As OOutputPort(Of Boolean)
    Protected p4in As OInputPort(Of Perform_FC)
    Protected p5in As OInputPort(Of Perform_DRFC)
    ''' <summary>
    ''' The waiting-for-availability state ends when this input falls from True to False.
    ''' </summary>
    Protected d14n_Monitoring_Time As OInputPort(Of Boolean)
    ''' <summary>
    ''' Carries Change_Trigger events: InitialSectionState on default entry, PassingDetected on
    ''' wheel-related branches, TechnicalFailure on disturbance entry.
    ''' </summary>
    Protected p86out As OOutputPort(Of Report_Change_Trigger)
    ''' <summary>
    ''' Zero takes OCCUPIED_OUTGOING straight to VACANT when the difference reaches 0. Any other
    ''' value goes through WAITING_FOR_NOTIFICATION_OF_AVAILABILITY instead.
    ''' </summary>
    Protected D28in_Con_t_Delay_Of_Notification_Of_Availability As OInputPort(Of Integer)



    ''' <summary>
    ''' Sent from both default-entry paths of OBSERVE_TVPS_STATUS, before the chosen substate writes
    ''' its occupancy text.
    ''' </summary>
    Sub cOp2_Report_CT_Initial()
        p86out.SendEvent(New Change_Trigger(ChangeTrigger.InitialSectionState))
    End Sub

    ''' <summary>
    ''' Sent by every wheel or undefined-pattern branch, including those that stay in the same
    ''' state. It is not sent by the Execute_FC and Execute_DRFC paths, the zero-difference paths,
    ''' or the monitoring-time path.
    ''' </summary>
    Sub cOp3_Report_CT_Passing()
        p86out.SendEvent(New Change_Trigger(ChangeTrigger.PassingDetected))
    End Sub

    ''' <summary>
    ''' Only RtsEnter_OBSERVE_TVPS_STATUS calls this. It zeroes the three counters but writes
    ''' nothing to the filling-level output.
    ''' </summary>
    Sub cOp4_Reset_Count()
        Mem_EnteredAxles = 0
        Mem_ExitedAxles = 0
        Mem_Difference = 0

    End Sub


    ''' <summary>
    ''' Tries the current states' transitions in a fixed order, substate branches first and
    ''' top-level branches after, and fires the first one whose trigger holds; RetValue is True
    ''' then, or False if nothing fired. With ChangeEventsActive False, SenseTrigger never reports
    ''' True, so only the NotIn start branch can fire. With it True, an edge-driven branch also
    ''' needs its ChgFlg set and its state absent from OperatedStates. Taking several transitions
    ''' needs several calls.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)

        ' ID of the state the current branch belongs to. SenseTrigger checks it against
        ' OperatedStates.
        Dim ThisState As String = Nothing

        ' A further wheel-out in OCCUPIED_OUTGOING only reports PassingDetected and stays in the
        ' state. Because nothing is entered or exited, OperatedStates is unchanged, so the
        ' top-level exited count can still run in the next call.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_OUTGOING) Then

            ThisState = "6bf10105-876a-4e15-b236-f72db8387ef7"


            If (SenseTrigger(ChgFlg17, ChangeEventsActive, ThisState)) Then
                RtsNotify(Me, NotifyEnum.RtsState, "4d540f9e-3e30-4b91-b971-224afc7ca4eb", 0, SimPrimitives.NullString)
                cOp3_Report_CT_Passing()
                ' Branches that stay in the same state clear their own flag. No entry or exit
                ' records this state, so without the clear the next call would take this branch
                ' again for the same edge and report it twice.
                ChgFlg17 = False
                RetValue = True
                Return
            End If

        End If

        ' The same self-report, here for a further wheel-in while OCCUPIED_INCOMING. The entered
        ' count follows in a later call.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_INCOMING) Then

            ThisState = "ca71900d-9318-467a-8b54-c1d9ba64074a"


            If (SenseTrigger(ChgFlg14, ChangeEventsActive, ThisState)) Then
                RtsNotify(Me, NotifyEnum.RtsState, "34c2fe58-70f9-433e-ab6b-4195a3b671b7", 0, SimPrimitives.NullString)
                cOp3_Report_CT_Passing()
                ChgFlg14 = False
                RetValue = True
                Return
            End If

        End If

        ' A wheel-out while UNRELIABLE_OUTGOING reports PassingDetected and stays in the state.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_OUTGOING) Then

            ThisState = "06b767af-8f56-45c0-b1fd-977c5180044e"


            If (SenseTrigger(ChgFlg9, ChangeEventsActive, ThisState)) Then
                RtsNotify(Me, NotifyEnum.RtsState, "de1c4c20-5c8b-47fa-b057-fc8f347531d8", 0, SimPrimitives.NullString)
                cOp3_Report_CT_Passing()
                ChgFlg9 = False
                RetValue = True
                Return
            End If

        End If

        ' A wheel-in while UNRELIABLE_INCOMING reports and stays. The next branch shares this
        ' state test but uses the separate wheel-out flag 8.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_INCOMING) Then

            ThisState = "13b9bf39-4d14-4301-afdb-90eb371f6b81"


            If (SenseTrigger(ChgFlg7, ChangeEventsActive, ThisState)) Then
                RtsNotify(Me, NotifyEnum.RtsState, "dc0d2258-b988-4958-933a-34f95ed9edc6", 0, SimPrimitives.NullString)
                cOp3_Report_CT_Passing()
                ChgFlg7 = False
                RetValue = True
                Return
            End If

        End If

        ' A wheel-out switches UNRELIABLE_INCOMING to UNRELIABLE_OUTGOING.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_INCOMING) Then

            ThisState = "13b9bf39-4d14-4301-afdb-90eb371f6b81"


            If (SenseTrigger(ChgFlg8, ChangeEventsActive, ThisState)) Then
                ' Exit runs before the branch's notification and before the target's entry. The
                ' old state's ID reaches OperatedStates first, and the substate field changes only
                ' inside the Enter call.
                RtsExit_UNRELIABLE_INCOMING()
                RtsNotify(Me, NotifyEnum.RtsState, "21ef83b6-fad4-487f-a61e-94a52316d92c", 0, SimPrimitives.NullString)
                cOp3_Report_CT_Passing()
                RtsEnter_UNRELIABLE_OUTGOING()
                RetValue = True
                Return
            End If

        End If

        ' Flag 10 rises when wheel-in or undefined pattern becomes True after neither was. Either
        ' one returns UNRELIABLE_OUTGOING to UNRELIABLE_INCOMING.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_OUTGOING) Then

            ThisState = "06b767af-8f56-45c0-b1fd-977c5180044e"


            If (SenseTrigger(ChgFlg10, ChangeEventsActive, ThisState)) Then
                RtsExit_UNRELIABLE_OUTGOING()
                RtsNotify(Me, NotifyEnum.RtsState, "a3c7a5b0-8aae-481d-ab52-65040377a524", 0, SimPrimitives.NullString)
                cOp3_Report_CT_Passing()
                RtsEnter_UNRELIABLE_INCOMING()
                RetValue = True
                Return
            End If

        End If

        ' Example: VACANT with counts 0/0 and a wheel-in edge. This call moves to
        ' OCCUPIED_INCOMING, writes "occupied in" and sends PassingDetected. In the next call the
        ' OCCUPIED_INCOMING wheel-in branch is blocked, because that state is now in
        ' OperatedStates. The call therefore reaches the top-level wheel-in branch: entered
        ' becomes 1, and the difference and filling level become 1.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_VACANT) Then

            ThisState = "b56f68b9-3792-4105-a1fa-5c406994f81f"


            If (SenseTrigger(ChgFlg11, ChangeEventsActive, ThisState)) Then
                RtsExit_VACANT()
                RtsNotify(Me, NotifyEnum.RtsState, "dc56e74f-f4a4-4630-a32f-6a61cd751194", 0, SimPrimitives.NullString)
                cOp3_Report_CT_Passing()
                RtsEnter_OCCUPIED_INCOMING()
                RetValue = True
                Return
            End If

        End If

        ' A wheel-out while VACANT leads to UNRELIABLE_OUTGOING. The next call then counts the
        ' axle at top level, so from 0/0 exited becomes 1 and the filling level becomes -1;
        ' nothing keeps the difference non-negative.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_VACANT) Then

            ThisState = "b56f68b9-3792-4105-a1fa-5c406994f81f"


            If (SenseTrigger(ChgFlg12, ChangeEventsActive, ThisState)) Then
                RtsExit_VACANT()
                RtsNotify(Me, NotifyEnum.RtsState, "d63cd723-0686-4eb1-8bca-5290e307bf9a", 0, SimPrimitives.NullString)
                cOp3_Report_CT_Passing()
                RtsEnter_UNRELIABLE_OUTGOING()
                RetValue = True
                Return
            End If

        End If

        ' An undefined pattern while VACANT goes to UNRELIABLE_INCOMING. No axle is counted,
        ' because the top-level counting branches react only to wheel-in and wheel-out.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_VACANT) Then

            ThisState = "b56f68b9-3792-4105-a1fa-5c406994f81f"


            If (SenseTrigger(ChgFlg13, ChangeEventsActive, ThisState)) Then
                RtsExit_VACANT()
                RtsNotify(Me, NotifyEnum.RtsState, "8f08f1fb-5559-440d-850e-7618f7c6d03a", 0, SimPrimitives.NullString)
                cOp3_Report_CT_Passing()
                RtsEnter_UNRELIABLE_INCOMING()
                RetValue = True
                Return
            End If

        End If

        ' The first wheel-out while OCCUPIED_INCOMING switches to OCCUPIED_OUTGOING. The top-level
        ' exited count runs in the following call.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_INCOMING) Then

            ThisState = "ca71900d-9318-467a-8b54-c1d9ba64074a"


            If (SenseTrigger(ChgFlg15, ChangeEventsActive, ThisState)) Then
                RtsExit_OCCUPIED_INCOMING()
                RtsNotify(Me, NotifyEnum.RtsState, "b39e5ad4-356b-4bef-adb9-cc0e5745ef95", 0, SimPrimitives.NullString)
                cOp3_Report_CT_Passing()
                RtsEnter_OCCUPIED_OUTGOING()
                RetValue = True
                Return
            End If

        End If

        ' An undefined pattern moves OCCUPIED_INCOMING to UNRELIABLE_INCOMING and leaves the
        ' counters as they are.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_INCOMING) Then

            ThisState = "ca71900d-9318-467a-8b54-c1d9ba64074a"


            If (SenseTrigger(ChgFlg16, ChangeEventsActive, ThisState)) Then
                RtsExit_OCCUPIED_INCOMING()
                RtsNotify(Me, NotifyEnum.RtsState, "e730c5a1-3166-4a3c-b8d9-182e2fdcfd3b", 0, SimPrimitives.NullString)
                cOp3_Report_CT_Passing()
                RtsEnter_UNRELIABLE_INCOMING()
                RetValue = True
                Return
            End If

        End If

        ' This branch and the next test the same expression, Mem_Difference = 0, sampled at the
        ' start of the pass. The delay setting picks between them: a nonzero delay leads to
        ' waiting for availability, and zero leads straight to VACANT. Because the sample is taken
        ' before counting, a zero reached by a wheel-out in this pass is seen as an edge only in
        ' the next pass.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_OUTGOING) Then

            ThisState = "6bf10105-876a-4e15-b236-f72db8387ef7"


            ' VB's And evaluates both operands, so SenseTrigger is called even when the delay test
            ' is False. SenseTrigger only reads fields, so this changes nothing.
            If (D28in_Con_t_Delay_Of_Notification_Of_Availability.GetLatchedValue <> 0 And SenseTrigger(ChgFlg18, ChangeEventsActive, ThisState)) Then
                RtsExit_OCCUPIED_OUTGOING()
                RtsNotify(Me, NotifyEnum.RtsState, "0357aeb9-8d63-4046-b81d-7711b9545d76", 0, SimPrimitives.NullString)
                ' Marks that the last wheel has left. The waiting state's branches and VACANT
                ' entry clear it again.
                d16out_Last_Wheel_Out.SetValue(True)
                RtsEnter_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY()
                RetValue = True
                Return
            End If

        End If

        ' Trace with delay 0: the last-wheel-out output is written True, then RtsEnter_VACANT
        ' zeroes the counters and writes False to the same output. The output therefore ends the
        ' step False.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_OUTGOING) Then

            ThisState = "6bf10105-876a-4e15-b236-f72db8387ef7"


            If (D28in_Con_t_Delay_Of_Notification_Of_Availability.GetLatchedValue = 0 And SenseTrigger(ChgFlg19, ChangeEventsActive, ThisState)) Then
                RtsExit_OCCUPIED_OUTGOING()
                RtsNotify(Me, NotifyEnum.RtsState, "9cf6182a-6ae2-4bfb-b03d-6c6aace52d5e", 0, SimPrimitives.NullString)
                d16out_Last_Wheel_Out.SetValue(True)
                RtsEnter_VACANT()
                RetValue = True
                Return
            End If

        End If

        ' A wheel-in while OCCUPIED_OUTGOING returns to OCCUPIED_INCOMING. The wheel-out and
        ' zero-difference branches come earlier in this method, so if their flags are set in the
        ' same call, one of them wins.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_OUTGOING) Then

            ThisState = "6bf10105-876a-4e15-b236-f72db8387ef7"


            If (SenseTrigger(ChgFlg20, ChangeEventsActive, ThisState)) Then
                RtsExit_OCCUPIED_OUTGOING()
                RtsNotify(Me, NotifyEnum.RtsState, "d3786fca-098b-42f2-8342-6782224b7d5e", 0, SimPrimitives.NullString)
                cOp3_Report_CT_Passing()
                RtsEnter_OCCUPIED_INCOMING()
                RetValue = True
                Return
            End If

        End If

        ' An undefined pattern moves OCCUPIED_OUTGOING to UNRELIABLE_INCOMING, counters unchanged.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_OUTGOING) Then

            ThisState = "6bf10105-876a-4e15-b236-f72db8387ef7"


            If (SenseTrigger(ChgFlg21, ChangeEventsActive, ThisState)) Then
                RtsExit_OCCUPIED_OUTGOING()
                RtsNotify(Me, NotifyEnum.RtsState, "3233b7ce-d97e-42dc-a024-02bdb02098dd", 0, SimPrimitives.NullString)
                cOp3_Report_CT_Passing()
                RtsEnter_UNRELIABLE_INCOMING()
                RetValue = True
                Return
            End If

        End If

        ' Waiting ends in VACANT when the monitoring-time input falls. No change trigger is sent,
        ' and VACANT entry clears the counters and the last-wheel-out output.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY) Then

            ThisState = "1c3fe1d6-ea5b-49e3-84d1-9261032deabc"


            If (SenseTrigger(ChgFlg22, ChangeEventsActive, ThisState)) Then
                RtsExit_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY()
                RtsNotify(Me, NotifyEnum.RtsState, "4aa14419-c24c-427d-b24d-cf8b27110cba", 0, SimPrimitives.NullString)
                RtsEnter_VACANT()
                RetValue = True
                Return
            End If

        End If

        ' A wheel-in while waiting returns to OCCUPIED_INCOMING without resetting the counters.
        ' With 3 entered and 3 exited, the following top-level call makes entered 4 and the
        ' filling level 1.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY) Then

            ThisState = "1c3fe1d6-ea5b-49e3-84d1-9261032deabc"


            If (SenseTrigger(ChgFlg23, ChangeEventsActive, ThisState)) Then
                RtsExit_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY()
                RtsNotify(Me, NotifyEnum.RtsState, "d9e87147-415d-4a2e-9ca7-58e356eb4fc0", 0, SimPrimitives.NullString)
                d16out_Last_Wheel_Out.SetValue(False)

                cOp3_Report_CT_Passing()
                RtsEnter_OCCUPIED_INCOMING()
                RetValue = True
                Return
            End If

        End If

        ' A wheel-out while waiting goes to UNRELIABLE_OUTGOING. Unlike the wheel-in and
        ' undefined-pattern branches, this one does not write the last-wheel-out output.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY) Then

            ThisState = "1c3fe1d6-ea5b-49e3-84d1-9261032deabc"


            If (SenseTrigger(ChgFlg24, ChangeEventsActive, ThisState)) Then
                RtsExit_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY()
                RtsNotify(Me, NotifyEnum.RtsState, "97b306df-cd3f-44ea-afe5-04f640b5e512", 0, SimPrimitives.NullString)
                cOp3_Report_CT_Passing()
                RtsEnter_UNRELIABLE_OUTGOING()
                RetValue = True
                Return
            End If

        End If

        ' An undefined pattern while waiting goes to UNRELIABLE_INCOMING and clears the
        ' last-wheel-out output.
        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY) Then

            ThisState = "1c3fe1d6-ea5b-49e3-84d1-9261032deabc"


            If (SenseTrigger(ChgFlg25, ChangeEventsActive, ThisState)) Then
                RtsExit_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY()
                RtsNotify(Me, NotifyEnum.RtsState, "5567a376-aae4-4a2b-9975-4f5aad3ab849", 0, SimPrimitives.NullString)
                d16out_Last_Wheel_Out.SetValue(False)

                cOp3_Report_CT_Passing()
                RtsEnter_UNRELIABLE_INCOMING()
                RetValue = True
                Return
            End If

        End If

        ' The top-level counting branches are tried only after every substate branch, and they use
        ' the parent's own ID. They can therefore still fire in the call right after a substate
        ' change, but not in a pass in which OBSERVE_TVPS_STATUS itself was entered.
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_OBSERVE_TVPS_STATUS) Then

            ThisState = "f0eed534-f589-460b-9a47-a9fdb023a4a0"


            If (SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState)) Then
                RtsNotify(Me, NotifyEnum.RtsState, "19672784-2609-48bb-b456-3d41140af162", 0, SimPrimitives.NullString)
                Mem_ExitedAxles = Mem_ExitedAxles + 1
                ' The difference is recomputed from both counters rather than adjusted. For
                ' example, 5 entered and exited now 3 gives 2, which goes to the filling-level
                ' output.
                Mem_Difference = Mem_EnteredAxles - Mem_ExitedAxles
                d10out_Fillinglevel.SetValue(Mem_Difference)

                ChgFlg3 = False
                RetValue = True
                Return
            End If

        End If

        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_OBSERVE_TVPS_STATUS) Then

            ThisState = "f0eed534-f589-460b-9a47-a9fdb023a4a0"


            ' Counts an entered axle the same way: 2 entered and 0 exited becomes 3, and the
            ' filling level becomes 3.
            If (SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState)) Then
                RtsNotify(Me, NotifyEnum.RtsState, "eb958687-e2e0-4a70-b32f-9ad419031297", 0, SimPrimitives.NullString)
                Mem_EnteredAxles = Mem_EnteredAxles + 1
                Mem_Difference = Mem_EnteredAxles - Mem_ExitedAxles
                d10out_Fillinglevel.SetValue(Mem_Difference)

                ChgFlg2 = False
                RetValue = True
                Return
            End If

        End If

        ' From FALLBACK_MODE, only the EfeS string changing to BOOTING leads on, to
        ' WAITING_FOR_FINISH_BOOTING.
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_FALLBACK_MODE) Then

            ThisState = "3f4e6b4f-583d-41e2-ad1c-cb196fdfcc1d"


            If (SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState)) Then
                RtsExit_FALLBACK_MODE()
                RtsNotify(Me, NotifyEnum.RtsState, "951911fd-f7d4-4297-bde0-c704420ebf93", 0, SimPrimitives.NullString)
                RtsEnter_WAITING_FOR_FINISH_BOOTING()
                RetValue = True
                Return
            End If

        End If

        ' Start branch. It has no trigger, so it fires on the first call after SMGInitialize
        ' whether or not change events are active. It reports enter and exit of its own ID plus
        ' the branch, and lands in WAITING_FOR_FINISH_BOOTING. It is the only branch that can
        ' return True when ChangeEventsActive is False.
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_NotIn_F_Observe_Occupancy_Status) Then

            ThisState = "c2640175-bc71-4c56-8e4a-a91dd81fa86f"

            RtsNotify(Me, NotifyEnum.RtsEnter, "c2640175-bc71-4c56-8e4a-a91dd81fa86f", 0, SimPrimitives.NullString)

            RtsNotify(Me, NotifyEnum.RtsExit, "c2640175-bc71-4c56-8e4a-a91dd81fa86f", 0, SimPrimitives.NullString)

            RtsNotify(Me, NotifyEnum.RtsState, "6febb5f1-f737-4390-9733-f304b3b0b0cc", 0, SimPrimitives.NullString)
            RtsEnter_WAITING_FOR_FINISH_BOOTING()

            RetValue = True

            Return

        End If

        ' A rising critical-failure edge leaves observation for TECHNICAL_DISTURBANCE.
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_OBSERVE_TVPS_STATUS) Then

            ThisState = "f0eed534-f589-460b-9a47-a9fdb023a4a0"


            If (SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState)) Then
                ' Leaving the parent also exits the active substate and sets the substate to
                ' NotIn, so no substate branch can fire while TECHNICAL_DISTURBANCE is active.
                RtsExit_OBSERVE_TVPS_STATUS()
                RtsNotify(Me, NotifyEnum.RtsState, "eadce600-b22a-4093-be3e-4e00e2c70074", 0, SimPrimitives.NullString)
                RtsEnter_TECHNICAL_DISTURBANCE()
                RetValue = True
                Return
            End If

        End If

        ' An EfeS change to BOOTING or NO_OPERATING_VOLTAGE sends the machine back to waiting for
        ' boot. The counters are reset only when OBSERVE_TVPS_STATUS is entered again.
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_OBSERVE_TVPS_STATUS) Then

            ThisState = "f0eed534-f589-460b-9a47-a9fdb023a4a0"


            If (SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState)) Then
                RtsExit_OBSERVE_TVPS_STATUS()
                RtsNotify(Me, NotifyEnum.RtsState, "7f0ea15b-8fd7-4b13-b92e-6ae94deda42e", 0, SimPrimitives.NullString)
                RtsEnter_WAITING_FOR_FINISH_BOOTING()
                RetValue = True
                Return
            End If

        End If

        ' An EfeS change to FALLBACK_MODE leaves observation. Flag 6 serves this branch and flag
        ' 26, built from the same test, serves TECHNICAL_DISTURBANCE.
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_OBSERVE_TVPS_STATUS) Then

            ThisState = "f0eed534-f589-460b-9a47-a9fdb023a4a0"


            If (SenseTrigger(ChgFlg6, ChangeEventsActive, ThisState)) Then
                RtsExit_OBSERVE_TVPS_STATUS()
                RtsNotify(Me, NotifyEnum.RtsState, "413857df-7193-4597-8817-641332a7db01", 0, SimPrimitives.NullString)
                RtsEnter_FALLBACK_MODE()
                RetValue = True
                Return
            End If

        End If

        ' The same EfeS FALLBACK_MODE edge, taken from TECHNICAL_DISTURBANCE through its own flag
        ' 26.
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_TECHNICAL_DISTURBANCE) Then

            ThisState = "2ea68c6f-7663-4205-ba00-a4a7ff49ef43"


            If (SenseTrigger(ChgFlg26, ChangeEventsActive, ThisState)) Then
                RtsExit_TECHNICAL_DISTURBANCE()
                RtsNotify(Me, NotifyEnum.RtsState, "3568d647-88f1-484b-b9d9-0468e4be9ee0", 0, SimPrimitives.NullString)
                RtsEnter_FALLBACK_MODE()
                RetValue = True
                Return
            End If

        End If

        ' When the critical-failure input falls, observation is re-entered through the default
        ' path. That path zeroes the counters, sends InitialSectionState and picks an UNRELIABLE
        ' substate from the variant input.
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_TECHNICAL_DISTURBANCE) Then

            ThisState = "2ea68c6f-7663-4205-ba00-a4a7ff49ef43"


            If (SenseTrigger(ChgFlg27, ChangeEventsActive, ThisState)) Then
                RtsExit_TECHNICAL_DISTURBANCE()
                RtsNotify(Me, NotifyEnum.RtsState, "1bbca425-1e20-4a94-99bc-d3eaee2c6ccf", 0, SimPrimitives.NullString)
                RtsDefault_OBSERVE_TVPS_STATUS()
                RetValue = True
                Return
            End If

        End If

        ' This branch and the next both use flag 28, the EfeS string becoming INITIALISING, and
        ' both send the same first notification before their own. This one is tried first and
        ' returns, so a latched critical failure leads to TECHNICAL_DISTURBANCE.
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_WAITING_FOR_FINISH_BOOTING) Then

            ThisState = "8a0ff44f-12f0-4d26-b5ec-9951814ffd85"


            ' VB's And evaluates both sides here too. The latched failure value only narrows the
            ' branch and has no side effect.
            If (SenseTrigger(ChgFlg28, ChangeEventsActive, ThisState) And D32in_Critical_Failure_TVPS.GetLatchedValue) Then
                RtsExit_WAITING_FOR_FINISH_BOOTING()
                RtsNotify(Me, NotifyEnum.RtsState, "09661262-1c3f-49b3-8a73-fd9c2a3e452e", 0, SimPrimitives.NullString)
                RtsNotify(Me, NotifyEnum.RtsState, "5fbb07ce-5f11-4dbd-842e-80b360f894e3", 0, SimPrimitives.NullString)
                RtsEnter_TECHNICAL_DISTURBANCE()
                RetValue = True
                Return
            End If

        End If

        ' Fires only when the branch above did not, which with the same flag and state means the
        ' critical-failure input is latched False. It then enters observation through the default
        ' path.
        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_WAITING_FOR_FINISH_BOOTING) Then

            ThisState = "8a0ff44f-12f0-4d26-b5ec-9951814ffd85"


            If (SenseTrigger(ChgFlg28, ChangeEventsActive, ThisState)) Then
                RtsExit_WAITING_FOR_FINISH_BOOTING()
                RtsNotify(Me, NotifyEnum.RtsState, "09661262-1c3f-49b3-8a73-fd9c2a3e452e", 0, SimPrimitives.NullString)
                RtsNotify(Me, NotifyEnum.RtsState, "f533b297-ad24-4352-a0d7-c35d5c167a25", 0, SimPrimitives.NullString)
                RtsDefault_OBSERVE_TVPS_STATUS()
                RetValue = True
                Return
            End If

        End If

        ' No branch applied. Loops that call this method stop when they see False.
        RetValue = False

    End Sub


    ''' <summary>
    ''' Must run before any step. It sets the model ID, registers the class's attribute callbacks,
    ''' creates RtsBusy, and under that lock sets both state fields to NotIn, so the first
    ''' completion call takes the start branch.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimInitialize()
        CurrentTime = Nothing
        ' Registers the inject, get-attribute and set-attribute callbacks under this class's ID.
        ' The same ID is returned for $ClassID.
        Call RtsNotifySynchronous(Me, NotifyEnum.RtsClassAttributes, "36bf3093-8ecb-4e8e-a46a-146b2ac4d3c2", 0, SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
        'Create the semaphores
        RtsBase.RtsCreateSemaphore(RtsBusy)
        'Initialize each semaphore
        RtsBase.RtsLock(RtsBusy)
        'Class initial states
        RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_NotIn_F_Observe_Occupancy_Status
        ' The substate also starts at NotIn and stays there until the default entry of
        ' OBSERVE_TVPS_STATUS chooses one.
        RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_NotIn_OBSERVE_TVPS_STATUS

        RtsBase.RtsUnlock(RtsBusy)

    End Sub

    ''' <summary>
    ''' Undoes the registration made through SimPrimitives. State fields and ports are left as they
    ''' are.
    ''' </summary>
    Public Sub SMGTerminate()
        SimPrimitives.RtsUnregister(Me)
    End Sub

    ''' <summary>
    ''' Every RtsEnter_ method follows the same order: record the ID in OperatedStates so
    ''' SenseTrigger ignores the state for the rest of the pass, notify entry, show the state in
    ''' SimCore, set the state field, then run its entry actions. FALLBACK_MODE has no entry action
    ''' and writes no occupancy text.
    ''' </summary>
    Private Sub RtsEnter_FALLBACK_MODE()
        ' Enter FALLBACK_MODE
        If Not OperatedStates.Contains("3f4e6b4f-583d-41e2-ad1c-cb196fdfcc1d|") Then
            OperatedStates = OperatedStates & "3f4e6b4f-583d-41e2-ad1c-cb196fdfcc1d|"
        End If

        RtsNotify(Me, NotifyEnum.RtsEnter, "3f4e6b4f-583d-41e2-ad1c-cb196fdfcc1d", 0, SimPrimitives.NullString)

        SimCore.EnterState("3f4e6b4f-583d-41e2-ad1c-cb196fdfcc1d", "FALLBACK_MODE")
        RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_FALLBACK_MODE

    End Sub

    ''' <summary>
    ''' Enters only the parent. RtsDefault_OBSERVE_TVPS_STATUS, its sole caller, sets the substate
    ''' right afterwards.
    ''' </summary>
    Private Sub RtsEnter_OBSERVE_TVPS_STATUS()
        ' Enter OBSERVE_TVPS_STATUS
        If Not OperatedStates.Contains("f0eed534-f589-460b-9a47-a9fdb023a4a0|") Then
            OperatedStates = OperatedStates & "f0eed534-f589-460b-9a47-a9fdb023a4a0|"
        End If

        RtsNotify(Me, NotifyEnum.RtsEnter, "f0eed534-f589-460b-9a47-a9fdb023a4a0", 0, SimPrimitives.NullString)

        SimCore.EnterState("f0eed534-f589-460b-9a47-a9fdb023a4a0", "OBSERVE_TVPS_STATUS")
        RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_OBSERVE_TVPS_STATUS

        ' Counters restart at 0 on every entry, so observation resumed after a disturbance or
        ' after booting starts from an empty count.
        cOp4_Reset_Count()

    End Sub

    ''' <summary>
    ''' When coming from OBSERVE_TVPS_STATUS, the parent's exit has already set the substate to
    ''' NotIn before this entry runs.
    ''' </summary>
    Private Sub RtsEnter_TECHNICAL_DISTURBANCE()
        ' Enter TECHNICAL_DISTURBANCE
        If Not OperatedStates.Contains("2ea68c6f-7663-4205-ba00-a4a7ff49ef43|") Then
            OperatedStates = OperatedStates & "2ea68c6f-7663-4205-ba00-a4a7ff49ef43|"
        End If

        RtsNotify(Me, NotifyEnum.RtsEnter, "2ea68c6f-7663-4205-ba00-a4a7ff49ef43", 0, SimPrimitives.NullString)

        SimCore.EnterState("2ea68c6f-7663-4205-ba00-a4a7ff49ef43", "TECHNICAL_DISTURBANCE")
        RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_TECHNICAL_DISTURBANCE

        Call d9out_Occupancy_Status.SetValue("technical disturbed")


        ' TechnicalFailure is sent after the occupancy text, on each entry to this state.
        Call p86out.SendEvent(New Change_Trigger(ChangeTrigger.TechnicalFailure))

    End Sub

    ''' <summary>
    ''' Entry writes no outputs; the state only waits for the EfeS string to change to INITIALISING.
    ''' </summary>
    Private Sub RtsEnter_WAITING_FOR_FINISH_BOOTING()
        ' Enter WAITING_FOR_FINISH_BOOTING
        If Not OperatedStates.Contains("8a0ff44f-12f0-4d26-b5ec-9951814ffd85|") Then
            OperatedStates = OperatedStates & "8a0ff44f-12f0-4d26-b5ec-9951814ffd85|"
        End If

        RtsNotify(Me, NotifyEnum.RtsEnter, "8a0ff44f-12f0-4d26-b5ec-9951814ffd85", 0, SimPrimitives.NullString)

        SimCore.EnterState("8a0ff44f-12f0-4d26-b5ec-9951814ffd85", "WAITING_FOR_FINISH_BOOTING")
        RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_WAITING_FOR_FINISH_BOOTING

    End Sub

    ''' <summary>
    ''' Substate entries write their occupancy text. Apart from VACANT, they leave the counters
    ''' alone.
    ''' </summary>
    Private Sub RtsEnter_UNRELIABLE_INCOMING()
        ' Enter UNRELIABLE_INCOMING
        If Not OperatedStates.Contains("13b9bf39-4d14-4301-afdb-90eb371f6b81|") Then
            OperatedStates = OperatedStates & "13b9bf39-4d14-4301-afdb-90eb371f6b81|"
        End If

        RtsNotify(Me, NotifyEnum.RtsEnter, "13b9bf39-4d14-4301-afdb-90eb371f6b81", 0, SimPrimitives.NullString)

        SimCore.EnterState("13b9bf39-4d14-4301-afdb-90eb371f6b81", "OBSERVE_TVPS_STATUS::UNRELIABLE_INCOMING")
        RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_INCOMING

        Call d9out_Occupancy_Status.SetValue("unreliable in")

    End Sub

    ''' <summary>
    ''' Entered from VACANT or waiting on wheel-out, from UNRELIABLE_INCOMING on wheel-out or
    ''' Execute_DRFC, and from the variant-A default entry.
    ''' </summary>
    Private Sub RtsEnter_UNRELIABLE_OUTGOING()
        ' Enter UNRELIABLE_OUTGOING
        If Not OperatedStates.Contains("06b767af-8f56-45c0-b1fd-977c5180044e|") Then
            OperatedStates = OperatedStates & "06b767af-8f56-45c0-b1fd-977c5180044e|"
        End If

        RtsNotify(Me, NotifyEnum.RtsEnter, "06b767af-8f56-45c0-b1fd-977c5180044e", 0, SimPrimitives.NullString)

        SimCore.EnterState("06b767af-8f56-45c0-b1fd-977c5180044e", "OBSERVE_TVPS_STATUS::UNRELIABLE_OUTGOING")
        RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_OUTGOING

        Call d9out_Occupancy_Status.SetValue("unreliable out")

    End Sub

    ''' <summary>
    ''' VACANT entry zeroes the counters and clears the last-wheel-out output; apart from parent
    ''' entry, it is the only place the counters are zeroed. Every path into VACANT, including
    ''' Execute_FC, passes through here.
    ''' </summary>
    Private Sub RtsEnter_VACANT()
        ' Enter VACANT
        If Not OperatedStates.Contains("b56f68b9-3792-4105-a1fa-5c406994f81f|") Then
            OperatedStates = OperatedStates & "b56f68b9-3792-4105-a1fa-5c406994f81f|"
        End If

        RtsNotify(Me, NotifyEnum.RtsEnter, "b56f68b9-3792-4105-a1fa-5c406994f81f", 0, SimPrimitives.NullString)

        SimCore.EnterState("b56f68b9-3792-4105-a1fa-5c406994f81f", "OBSERVE_TVPS_STATUS::VACANT")
        RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_VACANT

        Call d9out_Occupancy_Status.SetValue("vacant")

        ' The filling-level output is not written here, so it still holds the last difference sent
        ' from a counted axle.
        Mem_Difference = 0
        Mem_EnteredAxles = 0
        Mem_ExitedAxles = 0
        d16out_Last_Wheel_Out.SetValue(False)

    End Sub

    ''' <summary>
    ''' Counters are kept, so a return from waiting continues from the existing entered and exited
    ''' totals.
    ''' </summary>
    Private Sub RtsEnter_OCCUPIED_INCOMING()
        ' Enter OCCUPIED_INCOMING
        If Not OperatedStates.Contains("ca71900d-9318-467a-8b54-c1d9ba64074a|") Then
            OperatedStates = OperatedStates & "ca71900d-9318-467a-8b54-c1d9ba64074a|"
        End If

        RtsNotify(Me, NotifyEnum.RtsEnter, "ca71900d-9318-467a-8b54-c1d9ba64074a", 0, SimPrimitives.NullString)

        SimCore.EnterState("ca71900d-9318-467a-8b54-c1d9ba64074a", "OBSERVE_TVPS_STATUS::OCCUPIED_INCOMING")
        RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_INCOMING

        Call d9out_Occupancy_Status.SetValue("occupied in")
    End Sub

    ''' <summary>
    ''' Entered from OCCUPIED_INCOMING by wheel-out or Execute_DRFC. It is the only source of the
    ''' waiting state.
    ''' </summary>
    Private Sub RtsEnter_OCCUPIED_OUTGOING()
        ' Enter OCCUPIED_OUTGOING
        If Not OperatedStates.Contains("6bf10105-876a-4e15-b236-f72db8387ef7|") Then
            OperatedStates = OperatedStates & "6bf10105-876a-4e15-b236-f72db8387ef7|"
        End If

        RtsNotify(Me, NotifyEnum.RtsEnter, "6bf10105-876a-4e15-b236-f72db8387ef7", 0, SimPrimitives.NullString)

        SimCore.EnterState("6bf10105-876a-4e15-b236-f72db8387ef7", "OBSERVE_TVPS_STATUS::OCCUPIED_OUTGOING")
        RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_OUTGOING

        Call d9out_Occupancy_Status.SetValue("occupied out")
    End Sub

    ''' <summary>
    ''' No occupancy text is written here. The last text written is the "occupied out" from entering
    ''' OCCUPIED_OUTGOING, this state's only source.
    ''' </summary>
    Private Sub RtsEnter_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY()
        ' Enter WAITING_FOR_NOTIFICATION_OF_AVAILABILITY
        If Not OperatedStates.Contains("1c3fe1d6-ea5b-49e3-84d1-9261032deabc|") Then
            OperatedStates = OperatedStates & "1c3fe1d6-ea5b-49e3-84d1-9261032deabc|"
        End If

        RtsNotify(Me, NotifyEnum.RtsEnter, "1c3fe1d6-ea5b-49e3-84d1-9261032deabc", 0, SimPrimitives.NullString)

        SimCore.EnterState("1c3fe1d6-ea5b-49e3-84d1-9261032deabc", "OBSERVE_TVPS_STATUS::WAITING_FOR_NOTIFICATION_OF_AVAILABILITY")
        RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY

    End Sub

    ''' <summary>
    ''' Each RtsExit_ method acts only if its state is current, so calling it for an inactive state
    ''' does nothing. The top-level field is overwritten by the following Enter call, not here.
    ''' </summary>
    Private Sub RtsExit_FALLBACK_MODE()

        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_FALLBACK_MODE) Then
            RtsNotify(Me, NotifyEnum.RtsExit, "3f4e6b4f-583d-41e2-ad1c-cb196fdfcc1d", 0, SimPrimitives.NullString)
            RtsExitSSOf_FALLBACK_MODE()
        End If
    End Sub

    ''' <summary>
    ''' The parent notifies its own exit first, then RtsExitSSOf_OBSERVE_TVPS_STATUS exits the
    ''' active substate.
    ''' </summary>
    Private Sub RtsExit_OBSERVE_TVPS_STATUS()

        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_OBSERVE_TVPS_STATUS) Then
            RtsNotify(Me, NotifyEnum.RtsExit, "f0eed534-f589-460b-9a47-a9fdb023a4a0", 0, SimPrimitives.NullString)
            RtsExitSSOf_OBSERVE_TVPS_STATUS()
        End If
    End Sub

    Private Sub RtsExit_TECHNICAL_DISTURBANCE()

        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_TECHNICAL_DISTURBANCE) Then
            RtsNotify(Me, NotifyEnum.RtsExit, "2ea68c6f-7663-4205-ba00-a4a7ff49ef43", 0, SimPrimitives.NullString)
            RtsExitSSOf_TECHNICAL_DISTURBANCE()
        End If
    End Sub

    Private Sub RtsExit_WAITING_FOR_FINISH_BOOTING()

        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_WAITING_FOR_FINISH_BOOTING) Then
            RtsNotify(Me, NotifyEnum.RtsExit, "8a0ff44f-12f0-4d26-b5ec-9951814ffd85", 0, SimPrimitives.NullString)
            RtsExitSSOf_WAITING_FOR_FINISH_BOOTING()
        End If
    End Sub

    ''' <summary>
    ''' Substate exits only notify and record the ID. The substate field changes in the following
    ''' Enter call, or in the parent's exit.
    ''' </summary>
    Private Sub RtsExit_UNRELIABLE_INCOMING()

        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_INCOMING) Then
            RtsNotify(Me, NotifyEnum.RtsExit, "13b9bf39-4d14-4301-afdb-90eb371f6b81", 0, SimPrimitives.NullString)
            RtsExitSSOf_UNRELIABLE_INCOMING()
        End If
    End Sub

    Private Sub RtsExit_UNRELIABLE_OUTGOING()

        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_OUTGOING) Then
            RtsNotify(Me, NotifyEnum.RtsExit, "06b767af-8f56-45c0-b1fd-977c5180044e", 0, SimPrimitives.NullString)
            RtsExitSSOf_UNRELIABLE_OUTGOING()
        End If
    End Sub

    Private Sub RtsExit_VACANT()

        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_VACANT) Then
            RtsNotify(Me, NotifyEnum.RtsExit, "b56f68b9-3792-4105-a1fa-5c406994f81f", 0, SimPrimitives.NullString)
            RtsExitSSOf_VACANT()
        End If
    End Sub

    Private Sub RtsExit_OCCUPIED_INCOMING()

        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_INCOMING) Then
            RtsNotify(Me, NotifyEnum.RtsExit, "ca71900d-9318-467a-8b54-c1d9ba64074a", 0, SimPrimitives.NullString)
            RtsExitSSOf_OCCUPIED_INCOMING()
        End If
    End Sub

    Private Sub RtsExit_OCCUPIED_OUTGOING()

        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_OUTGOING) Then
            RtsNotify(Me, NotifyEnum.RtsExit, "6bf10105-876a-4e15-b236-f72db8387ef7", 0, SimPrimitives.NullString)
            RtsExitSSOf_OCCUPIED_OUTGOING()
        End If
    End Sub

    Private Sub RtsExit_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY()

        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY) Then
            RtsNotify(Me, NotifyEnum.RtsExit, "1c3fe1d6-ea5b-49e3-84d1-9261032deabc", 0, SimPrimitives.NullString)
            RtsExitSSOf_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY()
        End If
    End Sub

    ''' <summary>
    ''' Default entry of OBSERVE_TVPS_STATUS. It notifies enter and exit of its own ID, enters the
    ''' parent (zeroing the counters), then picks the first substate from the variant input, sending
    ''' InitialSectionState on both paths.
    ''' </summary>
    Private Sub RtsDefault_OBSERVE_TVPS_STATUS()
        RtsNotify(Me, NotifyEnum.RtsEnter, "3848aea6-3e3c-4e9c-a27d-a40d6c44a26d", 0, SimPrimitives.NullString)
        RtsNotify(Me, NotifyEnum.RtsExit, "3848aea6-3e3c-4e9c-a27d-a40d6c44a26d", 0, SimPrimitives.NullString)
        RtsEnter_OBSERVE_TVPS_STATUS()
        ' Both paths send the same first notification, then a path-specific one. True gives
        ' UNRELIABLE_OUTGOING, False gives UNRELIABLE_INCOMING.
        If D26in_Con_Variant_A_is_used.GetLatchedValue Then
            RtsNotify(Me, NotifyEnum.RtsState, "00280cc5-4967-401d-afd6-0449bf3baeeb", 0, SimPrimitives.NullString)
            RtsNotify(Me, NotifyEnum.RtsState, "c0c7eb3d-6cec-4172-b307-6d64f84ecdff", 0, SimPrimitives.NullString)
            cOp2_Report_CT_Initial()
            RtsEnter_UNRELIABLE_OUTGOING()

        Else
            RtsNotify(Me, NotifyEnum.RtsState, "00280cc5-4967-401d-afd6-0449bf3baeeb", 0, SimPrimitives.NullString)
            RtsNotify(Me, NotifyEnum.RtsState, "764433cb-19b6-4892-b9ab-cb9b0834383e", 0, SimPrimitives.NullString)
            cOp2_Report_CT_Initial()


            RtsEnter_UNRELIABLE_INCOMING()
        End If
    End Sub

    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_Observe_Occupancy_Status)


    End Sub

    ''' <summary>
    ''' Returns a named attribute as text through Value. RetValue carries the converter's result
    ''' code, or 0 when no converter ran. $ClassID and $Model return the IDs used at registration. A
    ''' name that matches nothing leaves Value untouched and returns 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Observe_Occupancy_Status)
        Dim ReturnValue As Integer = 0
        If Name = "RtsCurrent_F_Observe_Occupancy_Status" Then
            ReturnValue = TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_F_Observe_Occupancy_Status), "RtsF_Observe_Occupancy_Status_States")
        End If

        If Name = "RtsCurrent_OBSERVE_TVPS_STATUS" Then
            ReturnValue = TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_OBSERVE_TVPS_STATUS), "RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States")
        End If

        If Name = "RtsBusy" Then
            ReturnValue = TypeConverterBase.ConvertToString(Value, CObj(pInstance.RtsBusy), "SMSupport.RtsSemaphore")
        End If

        If Name = "RtsCurrent_F_Observe_Occupancy_Status" Then
            ReturnValue = TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_F_Observe_Occupancy_Status), "RtsF_Observe_Occupancy_Status_States")
        End If

        If Name = "RtsCurrent_OBSERVE_TVPS_STATUS" Then
            ReturnValue = TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_OBSERVE_TVPS_STATUS), "RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States")
        End If

        If Name = "RtsBusy" Then
            ReturnValue = TypeConverterBase.ConvertToString(Value, CObj(pInstance.RtsBusy), "SMSupport.RtsSemaphore")
        End If


        If Name = "$ClassID" Then
            Value = "36bf3093-8ecb-4e8e-a46a-146b2ac4d3c2"
        End If

        If Name = "$Model" Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If

        ' The list starts with the count 6, followed by six pipe-separated names in which each of
        ' the three attributes appears twice, as the repeated checks above do.
        If Name = "$AttributeNames" Then
            Value = "6"
            Value = Value & "|" & "RtsCurrent_F_Observe_Occupancy_Status"
            Value = Value & "|" & "RtsCurrent_OBSERVE_TVPS_STATUS"
            Value = Value & "|" & "RtsBusy"
            Value = Value & "|" & "RtsCurrent_F_Observe_Occupancy_Status"
            Value = Value & "|" & "RtsCurrent_OBSERVE_TVPS_STATUS"
            Value = Value & "|" & "RtsBusy"
        End If

        RetValue = ReturnValue

    End Sub

    ''' <summary>
    ''' Hands the named field to the converter together with its target type. No entry or exit
    ''' method runs here, so outputs and OperatedStates do not follow a state changed this way.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Observe_Occupancy_Status)
        Dim ReturnValue As Integer = 0



        If Name = "RtsCurrent_F_Observe_Occupancy_Status" Then
            ReturnValue = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_Observe_Occupancy_Status, Value, "RtsF_Observe_Occupancy_Status_States", GetType(RtsF_Observe_Occupancy_Status_States))
        End If

        If Name = "RtsCurrent_OBSERVE_TVPS_STATUS" Then
            ReturnValue = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_OBSERVE_TVPS_STATUS, Value, "RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States", GetType(RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States))
        End If

        If Name = "RtsBusy" Then
            ReturnValue = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))
        End If

        RetValue = ReturnValue
    End Sub

    ''' <summary>
    ''' Handles an Execute_DRFC message under RtsBusy. The handler may move an INCOMING substate to
    ''' its OUTGOING counterpart, then the completion loop runs with change events inactive.
    ''' </summary>
    Public Sub RtsExecute_DRFC()
        Dim RetValue As Boolean

        RtsBase.RtsLock(RtsBusy)
        RtsExecute_DRFC_In_F_Observe_Occupancy_Status(RetValue)


        ' The handler's result is overwritten so the loop always runs at least once. With change
        ' events inactive it loops again only if the NotIn start branch fired, so it makes at most
        ' two calls.
        RetValue = True


        Do While (RetValue)


            RtsRunToCompletion(RetValue)


        Loop

        RtsBase.RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Same lock-handle-loop pattern for Execute_FC, whose handler may move the substate to VACANT.
    ''' </summary>
    Public Sub RtsExecute_FC()
        Dim RetValue As Boolean

        RtsBase.RtsLock(RtsBusy)
        RtsExecute_FC_In_F_Observe_Occupancy_Status(RetValue)


        RetValue = True


        Do While (RetValue)


            RtsRunToCompletion(RetValue)


        Loop

        RtsBase.RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Passes the message to the substate handler only while the top level is OBSERVE_TVPS_STATUS.
    ''' In any other top-level state nothing happens and RetValue is False.
    ''' </summary>
    Private Sub RtsExecute_DRFC_In_F_Observe_Occupancy_Status(ByRef RetValue As Boolean)


        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_OBSERVE_TVPS_STATUS) Then
            RtsExecute_DRFC_In_OBSERVE_TVPS_STATUS(RetValue)


            If (RetValue) Then
                RetValue = True
                Return
            End If


        End If

        RetValue = False
    End Sub

    ''' <summary>
    ''' Only the two INCOMING substates react, each moving to its OUTGOING counterpart without a
    ''' change trigger and without touching the counters. Every other substate returns False.
    ''' </summary>
    Private Sub RtsExecute_DRFC_In_OBSERVE_TVPS_STATUS(ByRef RetValue As Boolean)


        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_INCOMING) Then

            RtsExit_UNRELIABLE_INCOMING()
            RtsNotify(Me, NotifyEnum.RtsState, "5f291511-781e-4993-89a6-6340748b1ddc", 0, SimPrimitives.NullString)

            RtsEnter_UNRELIABLE_OUTGOING()

            RetValue = True
            Return

        End If


        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_INCOMING) Then

            RtsExit_OCCUPIED_INCOMING()
            RtsNotify(Me, NotifyEnum.RtsState, "b8fad355-0c65-4223-af51-18be2bf5374d", 0, SimPrimitives.NullString)

            RtsEnter_OCCUPIED_OUTGOING()

            RetValue = True
            Return

        End If


        RetValue = False
    End Sub

    ''' <summary>
    ''' Same top-level guard for Execute_FC messages.
    ''' </summary>
    Private Sub RtsExecute_FC_In_F_Observe_Occupancy_Status(ByRef RetValue As Boolean)


        If (RtsCurrent_F_Observe_Occupancy_Status = RtsF_Observe_Occupancy_Status_States.RtsF_Observe_Occupancy_Status_States_OBSERVE_TVPS_STATUS) Then
            RtsExecute_FC_In_OBSERVE_TVPS_STATUS(RetValue)


            If (RetValue) Then
                RetValue = True
                Return
            End If


        End If

        RetValue = False
    End Sub

    ''' <summary>
    ''' Moves either UNRELIABLE or either OCCUPIED substate to VACANT, whose entry writes "vacant",
    ''' zeroes the counters and clears the last-wheel-out output. VACANT and the waiting state are
    ''' left unchanged and return False. No change trigger is sent.
    ''' </summary>
    Private Sub RtsExecute_FC_In_OBSERVE_TVPS_STATUS(ByRef RetValue As Boolean)


        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_INCOMING) Then

            RtsExit_UNRELIABLE_INCOMING()
            RtsNotify(Me, NotifyEnum.RtsState, "1b2b6fbb-f719-43ae-9f03-17cbbbf1c0aa", 0, SimPrimitives.NullString)

            RtsEnter_VACANT()

            RetValue = True
            Return

        End If


        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_UNRELIABLE_OUTGOING) Then

            RtsExit_UNRELIABLE_OUTGOING()
            RtsNotify(Me, NotifyEnum.RtsState, "3143df51-7be2-4baf-be57-ce7112de7347", 0, SimPrimitives.NullString)

            RtsEnter_VACANT()

            RetValue = True
            Return

        End If


        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_INCOMING) Then

            RtsExit_OCCUPIED_INCOMING()
            RtsNotify(Me, NotifyEnum.RtsState, "91c02ab6-38be-4ae3-82c4-8b3ff0bb1e26", 0, SimPrimitives.NullString)

            RtsEnter_VACANT()

            RetValue = True
            Return

        End If


        If (RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_OCCUPIED_OUTGOING) Then

            RtsExit_OCCUPIED_OUTGOING()
            RtsNotify(Me, NotifyEnum.RtsState, "1858e007-c3f8-44fb-b193-9629d6a53338", 0, SimPrimitives.NullString)

            RtsEnter_VACANT()

            RetValue = True
            Return

        End If


        RetValue = False
    End Sub

    ''' <summary>
    ''' The RtsExitSSOf_ methods of leaf states only record the state's ID, so SenseTrigger also
    ''' ignores a state just left for the rest of the pass.
    ''' </summary>
    Private Sub RtsExitSSOf_FALLBACK_MODE()
        If Not OperatedStates.Contains("3f4e6b4f-583d-41e2-ad1c-cb196fdfcc1d|") Then
            OperatedStates = OperatedStates & "3f4e6b4f-583d-41e2-ad1c-cb196fdfcc1d|"
        End If

    End Sub

    ''' <summary>
    ''' Records the parent's ID, exits whichever substate is active, then marks the substate NotIn.
    ''' </summary>
    Private Sub RtsExitSSOf_OBSERVE_TVPS_STATUS()
        If Not OperatedStates.Contains("f0eed534-f589-460b-9a47-a9fdb023a4a0|") Then
            OperatedStates = OperatedStates & "f0eed534-f589-460b-9a47-a9fdb023a4a0|"
        End If

        ' Only the active substate's exit runs. NotIn matches no case, so leaving with no substate
        ' active just records the parent.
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
        ' Setting NotIn here is what keeps the substate branches in RtsRunToCompletion, which
        ' never test the top level, from firing after the parent is left.
        RtsCurrent_OBSERVE_TVPS_STATUS = RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States.RtsF_Observe_Occupancy_StatusOBSERVE_TVPS_STATUS_States_NotIn_OBSERVE_TVPS_STATUS
    End Sub

    Private Sub RtsExitSSOf_TECHNICAL_DISTURBANCE()
        If Not OperatedStates.Contains("2ea68c6f-7663-4205-ba00-a4a7ff49ef43|") Then
            OperatedStates = OperatedStates & "2ea68c6f-7663-4205-ba00-a4a7ff49ef43|"
        End If

    End Sub

    Private Sub RtsExitSSOf_WAITING_FOR_FINISH_BOOTING()
        If Not OperatedStates.Contains("8a0ff44f-12f0-4d26-b5ec-9951814ffd85|") Then
            OperatedStates = OperatedStates & "8a0ff44f-12f0-4d26-b5ec-9951814ffd85|"
        End If

    End Sub

    ''' <summary>
    ''' Recording an UNRELIABLE state here means a wheel edge in the same pass cannot re-trigger it,
    ''' for example right after it hands over to the other UNRELIABLE state.
    ''' </summary>
    Private Sub RtsExitSSOf_UNRELIABLE_INCOMING()
        If Not OperatedStates.Contains("13b9bf39-4d14-4301-afdb-90eb371f6b81|") Then
            OperatedStates = OperatedStates & "13b9bf39-4d14-4301-afdb-90eb371f6b81|"
        End If

    End Sub

    Private Sub RtsExitSSOf_UNRELIABLE_OUTGOING()
        If Not OperatedStates.Contains("06b767af-8f56-45c0-b1fd-977c5180044e|") Then
            OperatedStates = OperatedStates & "06b767af-8f56-45c0-b1fd-977c5180044e|"
        End If

    End Sub

    Private Sub RtsExitSSOf_VACANT()
        If Not OperatedStates.Contains("b56f68b9-3792-4105-a1fa-5c406994f81f|") Then
            OperatedStates = OperatedStates & "b56f68b9-3792-4105-a1fa-5c406994f81f|"
        End If

    End Sub

    Private Sub RtsExitSSOf_OCCUPIED_INCOMING()
        If Not OperatedStates.Contains("ca71900d-9318-467a-8b54-c1d9ba64074a|") Then
            OperatedStates = OperatedStates & "ca71900d-9318-467a-8b54-c1d9ba64074a|"
        End If

    End Sub

    Private Sub RtsExitSSOf_OCCUPIED_OUTGOING()
        If Not OperatedStates.Contains("6bf10105-876a-4e15-b236-f72db8387ef7|") Then
            OperatedStates = OperatedStates & "6bf10105-876a-4e15-b236-f72db8387ef7|"
        End If

    End Sub

    ''' <summary>
    ''' Recorded when waiting ends, so a second waiting-state branch cannot fire in the same pass
    ''' even if its flag is still set.
    ''' </summary>
    Private Sub RtsExitSSOf_WAITING_FOR_NOTIFICATION_OF_AVAILABILITY()
        If Not OperatedStates.Contains("1c3fe1d6-ea5b-49e3-84d1-9261032deabc|") Then
            OperatedStates = OperatedStates & "1c3fe1d6-ea5b-49e3-84d1-9261032deabc|"
        End If

    End Sub
    'SMG Sources follow
    Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        ' TTL always comes back as this fixed 10000. The class has no timer that would ask for an
        ' earlier step.
        Dim MaxDuration As SMSupport.Duration = 10000 'set to default of 10000

        CurrentTime = NewCurrentTime

        TTL = MaxDuration
    End Sub

    ''' <summary>
    ''' Each step keeps a fixed order: the one-time start loop, then all queued messages, then
    ''' SMStep, then change-event handling. Messages are therefore processed against state changes
    ''' from earlier steps, not from this step's edges.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration) Implements SMQueued.SMQueueStep
        ' The first step runs the completion loop until nothing fires. That takes the NotIn start
        ' branch into WAITING_FOR_FINISH_BOOTING and stops on the next call.
        If Not SMStarted Then
            'Start SM: enter into default
            Dim RetValue As Boolean = True


            Do While RetValue


                RtsRunToCompletion(RetValue)

            Loop

            SMStarted = True
        End If
        'Dispatch all messages in the queue until there are no more
        'messages that need to be dispatched at this time
        GetQueue.DispatchAllExisting(Me)


        'Advance declarations of attributes and local variables
        SMStep(CurrentTime, TTL)
        'Run any Change events
        RunChangeEvents()

    End Sub




    ''' <summary>
    ''' Runs one pass of edge-driven transitions. It samples 28 conditions and raises a flag for
    ''' each rising edge, clears OperatedStates, then calls RtsRunToCompletion 28 times with change
    ''' events active. It then stores the samples for the next pass, handles port-driven repeats in
    ''' the while loop, and finally clears every flag.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim RetValue As Boolean = False

        ' Each DummyN samples its condition once at pass start, and ChgFlgN becomes True only on a
        ' rising edge against the previous sample. Several flags share one expression (wheel-out
        ' feeds 3, 8, 9, 12, 15, 17 and 24). If the wheel-out report in OCCUPIED_OUTGOING shared a
        ' flag with the exited count, clearing it after the report would stop the count.
        Dim Dummy_3 As Boolean = T38in_Wheel_Out.GetLatchedValue
        ChgFlg3 = EvalTrigger(Dummy_3, ChgFlgLast3)
        Dim Dummy_14 As Boolean = T37in_Wheel_In.GetLatchedValue
        ChgFlg14 = EvalTrigger(Dummy_14, ChgFlgLast14)
        Dim Dummy_20 As Boolean = T37in_Wheel_In.GetLatchedValue
        ChgFlg20 = EvalTrigger(Dummy_20, ChgFlgLast20)
        Dim Dummy_4 As Boolean = D32in_Critical_Failure_TVPS.GetLatchedValue
        ChgFlg4 = EvalTrigger(Dummy_4, ChgFlgLast4)
        Dim Dummy_17 As Boolean = T38in_Wheel_Out.GetLatchedValue
        ChgFlg17 = EvalTrigger(Dummy_17, ChgFlgLast17)
        Dim Dummy_8 As Boolean = T38in_Wheel_Out.GetLatchedValue
        ChgFlg8 = EvalTrigger(Dummy_8, ChgFlgLast8)
        ' Sampled before any transition runs. With 1 entered, the wheel-out that makes the count
        ' 1/1 leaves Dummy_18 False in this pass. In the next pass it is True against a False last
        ' value, and only then does OCCUPIED_OUTGOING leave.
        Dim Dummy_18 As Boolean = (Mem_Difference = 0)
        ChgFlg18 = EvalTrigger(Dummy_18, ChgFlgLast18)
        Dim Dummy_15 As Boolean = T38in_Wheel_Out.GetLatchedValue
        ChgFlg15 = EvalTrigger(Dummy_15, ChgFlgLast15)
        ' The EfeS string is compared with literal names. Flags 26 and 6 share the FALLBACK_MODE
        ' test but serve TECHNICAL_DISTURBANCE and OBSERVE_TVPS_STATUS respectively.
        Dim Dummy_26 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
        ChgFlg26 = EvalTrigger(Dummy_26, ChgFlgLast26)
        Dim Dummy_28 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "INITIALISING")
        ChgFlg28 = EvalTrigger(Dummy_28, ChgFlgLast28)
        Dim Dummy_23 As Boolean = T37in_Wheel_In.GetLatchedValue
        ChgFlg23 = EvalTrigger(Dummy_23, ChgFlgLast23)
        Dim Dummy_12 As Boolean = T38in_Wheel_Out.GetLatchedValue
        ChgFlg12 = EvalTrigger(Dummy_12, ChgFlgLast12)
        Dim Dummy_25 As Boolean = T39in_Undefined_Pattern.GetLatchedValue
        ChgFlg25 = EvalTrigger(Dummy_25, ChgFlgLast25)
        ' Rises when the string becomes either BOOTING or NO_OPERATING_VOLTAGE. Switching straight
        ' from one of these to the other keeps the expression True and gives no edge.
        Dim Dummy_5 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "BOOTING" Or d51out_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE")
        ChgFlg5 = EvalTrigger(Dummy_5, ChgFlgLast5)
        Dim Dummy_16 As Boolean = T39in_Undefined_Pattern.GetLatchedValue
        ChgFlg16 = EvalTrigger(Dummy_16, ChgFlgLast16)
        Dim Dummy_21 As Boolean = T39in_Undefined_Pattern.GetLatchedValue
        ChgFlg21 = EvalTrigger(Dummy_21, ChgFlgLast21)
        Dim Dummy_11 As Boolean = T37in_Wheel_In.GetLatchedValue
        ChgFlg11 = EvalTrigger(Dummy_11, ChgFlgLast11)
        ' Rises when the monitoring-time input falls from True to False.
        Dim Dummy_22 As Boolean = (d14n_Monitoring_Time.GetLatchedValue = False)
        ChgFlg22 = EvalTrigger(Dummy_22, ChgFlgLast22)
        ' Rises only when neither input was True at the last sample and at least one is now. A
        ' wheel-in that arrives while the undefined pattern is still True gives no edge.
        Dim Dummy_10 As Boolean = (T37in_Wheel_In.GetLatchedValue Or T39in_Undefined_Pattern.GetLatchedValue)
        ChgFlg10 = EvalTrigger(Dummy_10, ChgFlgLast10)
        Dim Dummy_7 As Boolean = T37in_Wheel_In.GetLatchedValue
        ChgFlg7 = EvalTrigger(Dummy_7, ChgFlgLast7)
        Dim Dummy_9 As Boolean = T38in_Wheel_Out.GetLatchedValue
        ChgFlg9 = EvalTrigger(Dummy_9, ChgFlgLast9)
        Dim Dummy_13 As Boolean = T39in_Undefined_Pattern.GetLatchedValue
        ChgFlg13 = EvalTrigger(Dummy_13, ChgFlgLast13)
        Dim Dummy_6 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
        ChgFlg6 = EvalTrigger(Dummy_6, ChgFlgLast6)
        Dim Dummy_2 As Boolean = T37in_Wheel_In.GetLatchedValue
        ChgFlg2 = EvalTrigger(Dummy_2, ChgFlgLast2)
        Dim Dummy_1 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "BOOTING")
        ChgFlg1 = EvalTrigger(Dummy_1, ChgFlgLast1)
        Dim Dummy_24 As Boolean = T38in_Wheel_Out.GetLatchedValue
        ChgFlg24 = EvalTrigger(Dummy_24, ChgFlgLast24)
        Dim Dummy_19 As Boolean = (Mem_Difference = 0)
        ChgFlg19 = EvalTrigger(Dummy_19, ChgFlgLast19)
        Dim Dummy_27 As Boolean = (D32in_Critical_Failure_TVPS.GetLatchedValue = False)
        ChgFlg27 = EvalTrigger(Dummy_27, ChgFlgLast27)

        ' Clearing OperatedStates lets SenseTrigger see every state again for this pass.
        OperatedStates = ""
        ' Twenty-eight calls, one per change flag, each firing at most one transition. For
        ' example, a state change happens in one call and the top-level axle count in the next.
        ' RetValue is not checked, and calls after the last firing one return False.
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
        ' Last values come from the pass-start samples, not a new read, so each edge is measured
        ' between consecutive pass starts.
        ChgFlgLast3 = Dummy_3
        ChgFlgLast14 = Dummy_14
        ChgFlgLast20 = Dummy_20
        ChgFlgLast4 = Dummy_4
        ChgFlgLast17 = Dummy_17
        ChgFlgLast8 = Dummy_8
        ChgFlgLast18 = Dummy_18
        ChgFlgLast15 = Dummy_15
        ChgFlgLast26 = Dummy_26
        ChgFlgLast28 = Dummy_28
        ChgFlgLast23 = Dummy_23
        ChgFlgLast12 = Dummy_12
        ChgFlgLast25 = Dummy_25
        ChgFlgLast5 = Dummy_5
        ChgFlgLast16 = Dummy_16
        ChgFlgLast21 = Dummy_21
        ChgFlgLast11 = Dummy_11
        ChgFlgLast22 = Dummy_22
        ChgFlgLast10 = Dummy_10
        ChgFlgLast7 = Dummy_7
        ChgFlgLast9 = Dummy_9
        ChgFlgLast13 = Dummy_13
        ChgFlgLast6 = Dummy_6
        ChgFlgLast2 = Dummy_2
        ChgFlgLast1 = Dummy_1
        ChgFlgLast24 = Dummy_24
        ChgFlgLast19 = Dummy_19
        ChgFlgLast27 = Dummy_27
        ' Repeats while any input port's Decrement returns True. Each round reads all 28
        ' conditions with ports masked and then unmasked. For each condition whose flag is still
        ' set and that reads True unmasked but False masked, it runs one extra transition with
        ' only that flag set.
        While DecrementInPorts()


            ' Conditions read while masked go into CondPortValue_i, and the same conditions read
            ' after unmasking go into CondValue_i.
            MaskInPorts(True)

            ' Index i follows the order in which the flags were declared, not their numbers: 1 is
            ' flag 3, 2 is flag 14, 3 is flag 20, and 28 is flag 27. Each If below pairs an index
            ' with its flag.
            Dim CondPortValue_1 As Boolean = T38in_Wheel_Out.GetLatchedValue
            Dim CondPortValue_2 As Boolean = T37in_Wheel_In.GetLatchedValue
            Dim CondPortValue_3 As Boolean = T37in_Wheel_In.GetLatchedValue
            Dim CondPortValue_4 As Boolean = D32in_Critical_Failure_TVPS.GetLatchedValue
            Dim CondPortValue_5 As Boolean = T38in_Wheel_Out.GetLatchedValue
            Dim CondPortValue_6 As Boolean = T38in_Wheel_Out.GetLatchedValue
            Dim CondPortValue_7 As Boolean = (Mem_Difference = 0)
            Dim CondPortValue_8 As Boolean = T38in_Wheel_Out.GetLatchedValue
            Dim CondPortValue_9 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
            Dim CondPortValue_10 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "INITIALISING")
            Dim CondPortValue_11 As Boolean = T37in_Wheel_In.GetLatchedValue
            Dim CondPortValue_12 As Boolean = T38in_Wheel_Out.GetLatchedValue
            Dim CondPortValue_13 As Boolean = T39in_Undefined_Pattern.GetLatchedValue
            Dim CondPortValue_14 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "BOOTING" Or d51out_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE")
            Dim CondPortValue_15 As Boolean = T39in_Undefined_Pattern.GetLatchedValue
            Dim CondPortValue_16 As Boolean = T39in_Undefined_Pattern.GetLatchedValue
            Dim CondPortValue_17 As Boolean = T37in_Wheel_In.GetLatchedValue
            Dim CondPortValue_18 As Boolean = (d14n_Monitoring_Time.GetLatchedValue = False)
            Dim CondPortValue_19 As Boolean = (T37in_Wheel_In.GetLatchedValue Or T39in_Undefined_Pattern.GetLatchedValue)
            Dim CondPortValue_20 As Boolean = T37in_Wheel_In.GetLatchedValue
            Dim CondPortValue_21 As Boolean = T38in_Wheel_Out.GetLatchedValue
            Dim CondPortValue_22 As Boolean = T39in_Undefined_Pattern.GetLatchedValue
            Dim CondPortValue_23 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
            Dim CondPortValue_24 As Boolean = T37in_Wheel_In.GetLatchedValue
            Dim CondPortValue_25 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "BOOTING")
            Dim CondPortValue_26 As Boolean = T38in_Wheel_Out.GetLatchedValue
            Dim CondPortValue_27 As Boolean = (Mem_Difference = 0)
            Dim CondPortValue_28 As Boolean = (D32in_Critical_Failure_TVPS.GetLatchedValue = False)
            ' Ports are unmasked again before the second read, and they stay unmasked after this
            ' method.
            MaskInPorts(False)

            Dim CondValue_1 As Boolean = T38in_Wheel_Out.GetLatchedValue
            Dim CondValue_2 As Boolean = T37in_Wheel_In.GetLatchedValue
            Dim CondValue_3 As Boolean = T37in_Wheel_In.GetLatchedValue
            Dim CondValue_4 As Boolean = D32in_Critical_Failure_TVPS.GetLatchedValue
            Dim CondValue_5 As Boolean = T38in_Wheel_Out.GetLatchedValue
            Dim CondValue_6 As Boolean = T38in_Wheel_Out.GetLatchedValue
            Dim CondValue_7 As Boolean = (Mem_Difference = 0)
            Dim CondValue_8 As Boolean = T38in_Wheel_Out.GetLatchedValue
            Dim CondValue_9 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
            Dim CondValue_10 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "INITIALISING")
            Dim CondValue_11 As Boolean = T37in_Wheel_In.GetLatchedValue
            Dim CondValue_12 As Boolean = T38in_Wheel_Out.GetLatchedValue
            Dim CondValue_13 As Boolean = T39in_Undefined_Pattern.GetLatchedValue
            Dim CondValue_14 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "BOOTING" Or d51out_EST_EfeS_State.GetLatchedValue = "NO_OPERATING_VOLTAGE")
            Dim CondValue_15 As Boolean = T39in_Undefined_Pattern.GetLatchedValue
            Dim CondValue_16 As Boolean = T39in_Undefined_Pattern.GetLatchedValue
            Dim CondValue_17 As Boolean = T37in_Wheel_In.GetLatchedValue
            Dim CondValue_18 As Boolean = (d14n_Monitoring_Time.GetLatchedValue = False)
            Dim CondValue_19 As Boolean = (T37in_Wheel_In.GetLatchedValue Or T39in_Undefined_Pattern.GetLatchedValue)
            Dim CondValue_20 As Boolean = T37in_Wheel_In.GetLatchedValue
            Dim CondValue_21 As Boolean = T38in_Wheel_Out.GetLatchedValue
            Dim CondValue_22 As Boolean = T39in_Undefined_Pattern.GetLatchedValue
            Dim CondValue_23 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "FALLBACK_MODE")
            Dim CondValue_24 As Boolean = T37in_Wheel_In.GetLatchedValue
            Dim CondValue_25 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue = "BOOTING")
            Dim CondValue_26 As Boolean = T38in_Wheel_Out.GetLatchedValue
            Dim CondValue_27 As Boolean = (Mem_Difference = 0)
            Dim CondValue_28 As Boolean = (D32in_Critical_Failure_TVPS.GetLatchedValue = False)
            ' Flags are copied so every If below tests the values from the start of this round,
            ' even though each earlier If rewrites all of them.
            Dim ChgEvtLast3 As Boolean = ChgFlg3
            Dim ChgEvtLast14 As Boolean = ChgFlg14
            Dim ChgEvtLast20 As Boolean = ChgFlg20
            Dim ChgEvtLast4 As Boolean = ChgFlg4
            Dim ChgEvtLast17 As Boolean = ChgFlg17
            Dim ChgEvtLast8 As Boolean = ChgFlg8
            Dim ChgEvtLast18 As Boolean = ChgFlg18
            Dim ChgEvtLast15 As Boolean = ChgFlg15
            Dim ChgEvtLast26 As Boolean = ChgFlg26
            Dim ChgEvtLast28 As Boolean = ChgFlg28
            Dim ChgEvtLast23 As Boolean = ChgFlg23
            Dim ChgEvtLast12 As Boolean = ChgFlg12
            Dim ChgEvtLast25 As Boolean = ChgFlg25
            Dim ChgEvtLast5 As Boolean = ChgFlg5
            Dim ChgEvtLast16 As Boolean = ChgFlg16
            Dim ChgEvtLast21 As Boolean = ChgFlg21
            Dim ChgEvtLast11 As Boolean = ChgFlg11
            Dim ChgEvtLast22 As Boolean = ChgFlg22
            Dim ChgEvtLast10 As Boolean = ChgFlg10
            Dim ChgEvtLast7 As Boolean = ChgFlg7
            Dim ChgEvtLast9 As Boolean = ChgFlg9
            Dim ChgEvtLast13 As Boolean = ChgFlg13
            Dim ChgEvtLast6 As Boolean = ChgFlg6
            Dim ChgEvtLast2 As Boolean = ChgFlg2
            Dim ChgEvtLast1 As Boolean = ChgFlg1
            Dim ChgEvtLast24 As Boolean = ChgFlg24
            Dim ChgEvtLast19 As Boolean = ChgFlg19
            Dim ChgEvtLast27 As Boolean = ChgFlg27

            ' Flag 3, the top-level exited count. All other flags are cleared so
            ' RtsRunToCompletion can fire only this flag's branch, and OperatedStates is cleared
            ' so earlier passes do not block it. If that branch's state is not current, the call
            ' returns False.
            If (ChgEvtLast3 And CondValue_1 And Not CondPortValue_1) Then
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
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 14, the wheel-in self-report in OCCUPIED_INCOMING, isolated the same way.
            If (ChgEvtLast14 And CondValue_2 And Not CondPortValue_2) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 20: OCCUPIED_OUTGOING back to OCCUPIED_INCOMING on wheel-in.
            If (ChgEvtLast20 And CondValue_3 And Not CondPortValue_3) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 4: a critical failure takes OBSERVE_TVPS_STATUS to TECHNICAL_DISTURBANCE.
            If (ChgEvtLast4 And CondValue_4 And Not CondPortValue_4) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 17, the wheel-out self-report in OCCUPIED_OUTGOING. Its branch clears the flag
            ' again.
            If (ChgEvtLast17 And CondValue_5 And Not CondPortValue_5) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 8: UNRELIABLE_INCOMING to UNRELIABLE_OUTGOING on wheel-out.
            If (ChgEvtLast8 And CondValue_6 And Not CondPortValue_6) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 18, the zero difference with a nonzero delay, leading to the waiting state. The
            ' delay test is still applied inside the branch.
            If (ChgEvtLast18 And CondValue_7 And Not CondPortValue_7) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 15: OCCUPIED_INCOMING to OCCUPIED_OUTGOING on wheel-out.
            If (ChgEvtLast15 And CondValue_8 And Not CondPortValue_8) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 26: TECHNICAL_DISTURBANCE to FALLBACK_MODE.
            If (ChgEvtLast26 And CondValue_9 And Not CondPortValue_9) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 28, the INITIALISING edge. Both WAITING_FOR_FINISH_BOOTING branches use it, so
            ' the critical-failure check still decides the target.
            If (ChgEvtLast28 And CondValue_10 And Not CondPortValue_10) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 23: the waiting state back to OCCUPIED_INCOMING on wheel-in.
            If (ChgEvtLast23 And CondValue_11 And Not CondPortValue_11) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 12: VACANT to UNRELIABLE_OUTGOING on wheel-out.
            If (ChgEvtLast12 And CondValue_12 And Not CondPortValue_12) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 25: the waiting state to UNRELIABLE_INCOMING on an undefined pattern.
            If (ChgEvtLast25 And CondValue_13 And Not CondPortValue_13) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 5: observation back to WAITING_FOR_FINISH_BOOTING on BOOTING or
            ' NO_OPERATING_VOLTAGE.
            If (ChgEvtLast5 And CondValue_14 And Not CondPortValue_14) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 16: OCCUPIED_INCOMING to UNRELIABLE_INCOMING on an undefined pattern.
            If (ChgEvtLast16 And CondValue_15 And Not CondPortValue_15) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 21: OCCUPIED_OUTGOING to UNRELIABLE_INCOMING on an undefined pattern.
            If (ChgEvtLast21 And CondValue_16 And Not CondPortValue_16) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 11: VACANT to OCCUPIED_INCOMING on wheel-in.
            If (ChgEvtLast11 And CondValue_17 And Not CondPortValue_17) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 22: the waiting state to VACANT when monitoring time falls.
            If (ChgEvtLast22 And CondValue_18 And Not CondPortValue_18) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 10: UNRELIABLE_OUTGOING to UNRELIABLE_INCOMING on wheel-in or undefined
            ' pattern.
            If (ChgEvtLast10 And CondValue_19 And Not CondPortValue_19) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 7, the wheel-in self-report in UNRELIABLE_INCOMING.
            If (ChgEvtLast7 And CondValue_20 And Not CondPortValue_20) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 9, the wheel-out self-report in UNRELIABLE_OUTGOING.
            If (ChgEvtLast9 And CondValue_21 And Not CondPortValue_21) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 13: VACANT to UNRELIABLE_INCOMING on an undefined pattern.
            If (ChgEvtLast13 And CondValue_22 And Not CondPortValue_22) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 6: observation to FALLBACK_MODE.
            If (ChgEvtLast6 And CondValue_23 And Not CondPortValue_23) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 2, the top-level entered count. Its branch clears the flag after counting.
            If (ChgEvtLast2 And CondValue_24 And Not CondPortValue_24) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 1: FALLBACK_MODE to WAITING_FOR_FINISH_BOOTING on BOOTING.
            If (ChgEvtLast1 And CondValue_25 And Not CondPortValue_25) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 24: the waiting state to UNRELIABLE_OUTGOING on wheel-out.
            If (ChgEvtLast24 And CondValue_26 And Not CondPortValue_26) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 19: zero difference with a zero delay, straight to VACANT.
            If (ChgEvtLast19 And CondValue_27 And Not CondPortValue_27) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

            ' Flag 27: the critical failure clearing re-enters observation through the default
            ' path.
            If (ChgEvtLast27 And CondValue_28 And Not CondPortValue_28) Then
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
                RtsRunToCompletion(RetValue, True)
            End If

        End While

        ' Every flag is cleared at the end so no edge carries into the next pass. Only the
        ' ChgFlgLast samples persist between passes.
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
    ''' Returns the flag value only when change events are active and the branch's state has not
    ''' been entered or exited earlier in this pass. For example, once OCCUPIED_INCOMING has been
    ''' entered, its branches return False even with their flags set.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        SenseTrigger = False
        ' The trailing | matches the delimiter written by the Enter and ExitSSOf methods, so the
        ' test looks for a whole recorded ID.
        If (ChangeEventActive AndAlso Not OperatedStates.Contains(ThisState & "|")) Then
            If (ExprValue) Then
                SenseTrigger = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Detects a rising edge: (True, False) gives True, while (True, True) and (False, anything)
    ''' give False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        EvalTrigger = False
        If ((ExprValue And Not LastExprValue)) Then
            EvalTrigger = True
        End If
    End Function

    ''' <summary>
    ''' VB's Or evaluates both sides, so every port's Decrement runs on each call rather than
    ''' stopping at the first True. The result is True if any port returned True.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        DecrementInPorts = False
        DecrementInPorts = DecrementInPorts Or d14n_Monitoring_Time.Decrement()
        DecrementInPorts = DecrementInPorts Or D26in_Con_Variant_A_is_used.Decrement()
        DecrementInPorts = DecrementInPorts Or D28in_Con_t_Delay_Of_Notification_Of_Availability.Decrement()
        DecrementInPorts = DecrementInPorts Or D32in_Critical_Failure_TVPS.Decrement()
        DecrementInPorts = DecrementInPorts Or d51out_EST_EfeS_State.Decrement()
        DecrementInPorts = DecrementInPorts Or p4in.Decrement()
        DecrementInPorts = DecrementInPorts Or p5in.Decrement()
        DecrementInPorts = DecrementInPorts Or T37in_Wheel_In.Decrement()
        DecrementInPorts = DecrementInPorts Or T38in_Wheel_Out.Decrement()
        DecrementInPorts = DecrementInPorts Or T39in_Undefined_Pattern.Decrement()
    End Function

    ''' <summary>
    ''' Applies one mask setting to the same ten input ports that DecrementInPorts walks.
    ''' RunChangeEvents sets it True for one read and False again right after.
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
    ''' Overridable so a derived class can supply another queue. SMQueueStep dispatches through this
    ''' method, not through the field.
    ''' </summary>
    Public Overridable Function GetQueue() As SMQueue
        Return TheQueue
    End Function

    ''' <summary>
    ''' Queue type whose DispatchOne override turns each message into a call on the owning state
    ''' machine.
    ''' </summary>
    Protected Class F_Observe_Occupancy_StatusSMQueue
        Inherits SMQueue

        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim This As F_Observe_Occupancy_Status = CType(Target, F_Observe_Occupancy_Status)
            ' Sender is stored before the handler runs, so code reached from the handler can read
            ' the message's sender.
            This.Sender = Msg.GetSender
            Select Case Msg.GetId
                ' Id 15 is handled as Execute_DRFC. CType throws InvalidCastException if a message
                ' with this id is of another type, and ids other than 15 and 54 are ignored.
                Case 15
                    Dim MSG_CAST_Execute_DRFC As Execute_DRFC = CType(Msg, Execute_DRFC)


                    This.RtsExecute_DRFC()

                ' Id 54 is handled the same way as Execute_FC and leads to RtsExecute_FC.
                Case 54


                    Dim MSG_CAST_Execute_FC As Execute_FC = CType(Msg, Execute_FC)


                    This.RtsExecute_FC()

            End Select
        End Sub

    End Class

    ''' <summary>
    ''' Takes all conversion behaviour from TypeConverterBase and adds none of its own.
    ''' </summary>
    Public Class TypeConverter
        Inherits SMSupport.TypeConverterBase
    End Class


End Class
End Namespace
