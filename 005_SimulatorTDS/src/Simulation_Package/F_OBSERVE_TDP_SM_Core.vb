' Defines the entry actions, exit actions and default entries of the F_Observe_TDP statechart.
' Seven state variables record it, one per composite level: top, NOT_FAILED, OPERATIONAL, the two
' direction states and their two MONITORING states. Each RtsEnter_ method records its state id,
' notifies the runtime, sets its level's variable and runs entry actions such as writing the
' status ports or starting a delay timer. Each RtsExit_ method acts only when its state is active,
' recurses through RtsExitSSOf_ into the active child, and stops its own timer last. RtsDefault_
' methods enter a composite and then pick its initial child from latched inputs.
Imports SMSupport
Imports SMSupport.RtsBase
Imports SimSupport
Imports SimSupport.SimPrimitives


Namespace Simulation_Package
Partial Public Class F_Observe_TDP
    Inherits SMQueued
#Region "Ports and 'Depends on'-variables (Generated)"

    ''' <summary>
    ''' Must run before any stepping: it creates the timers that entry actions and SMStep use, and
    ''' puts every level at NotIn. The model id set here and the class id passed to
    ''' RtsNotifySynchronous are the values RtsGetAttributeValue returns for "$Model" and
    ''' "$ClassID". The three AddressOf callbacks give the runtime access to the attribute readers
    ''' and writers of this class.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimInitialize()
        ' CurrentTime stays Nothing until SMStep assigns it. Every RtsStartTimer call in the entry
        ' actions passes this field as the start time.
        CurrentTime = Nothing


        ' Registers the instance together with the injection, attribute-read and attribute-write
        ' callbacks. RtsGetAttributeValue and RtsSetAttributeValue are the only paths by which the
        ' runtime reads or writes the state variables by name.
        RtsNotifySynchronous(Me, NotifyEnum.NotifyPM, "7da79c47-6c63-439d-b334-ff2deca97f99", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)


        ' RtsBusy is held while the timers and state variables are set up. The timer handlers in
        ' this class take the same lock around their transitions.
        RtsCreateSemaphore(RtsBusy)
        RtsLock(RtsBusy)

        ' There are five timers, one for each timed leaf. The three passing states start theirs
        ' with the TDP delay on entry, and the two waiting states start theirs with the
        ' undefined-pattern delay. Each timer must exist before RtsStartTimer, RtsStopTimer or
        ' SMStep touches it.
        RtsCreateTimer(RtsAttPASSED_AGAINST_REFERENCE_DIRECTION_Timer1)

        RtsCreateTimer(RtsAttPASSED_IN_REFERENCE_DIRECTION_Timer1)

        RtsCreateTimer(RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1)

        RtsCreateTimer(RtsAttPASSED_Timer1)

        RtsCreateTimer(RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1)

        ' With the top level at NotIn, the last-but-one branch of RtsRunToCompletion fires
        ' unconditionally. That branch is what makes the first run-to-completion enter NOT_FAILED.
        RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_NotIn_F_Observe_TDP

        ' The inner levels also start at NotIn, so no transition guarded on an inner state can
        ' fire before the default entries have set them.
        RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_NotIn_NOT_FAILED

        RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_NotIn_OPERATIONAL

        RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_NotIn_TDP_WITH_DIRECTION

        RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_NotIn_MONITORING_TDP_WITH_DIRECTION

        RtsCurrent_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_NotIn_TDP_WITHOUT_DIRECTION

        RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_NotIn_MONITORING_TDP_WITHOUT_DIRECTION

        ' The lock is released only after all seven levels hold NotIn and all five timers exist.
        RtsUnlock(RtsBusy)

    End Sub

    ''' <summary>
    ''' This only unregisters the instance from the runtime. Timers and state variables keep their
    ''' values.
    ''' </summary>
    Public Sub SMGTerminate()
        RtsUnregister(Me)
    End Sub

    ''' <summary>
    ''' The top-level FALLBACK_MODE is entered only from NOT_FAILED, through ChgFlg2. Its only
    ''' actions are the bookkeeping that every RtsEnter_ method shares.
    ''' </summary>
    Private Sub RtsEnter_FALLBACK_MODE()

        ' OperatedStates is a list of ids, each ending in '|', of the states entered or exited in
        ' the current change-event pass. SenseTrigger refuses a change-event transition out of any
        ' listed state, so a state touched in a pass cannot be left again by another change event
        ' in that pass. The Contains test keeps each id listed once, even when the same state is
        ' exited and re-entered.
        If Not OperatedStates.Contains("f18bcd10-d830-46f7-b5d1-0014eb1175ec|") Then
            OperatedStates &= "f18bcd10-d830-46f7-b5d1-0014eb1175ec|"
        End If

        ' The PO notification and SimCore.EnterState both use the same id, and EnterState also
        ' gets the state's path. Both run before the level variable changes.
        RtsNotify(Me, NotifyEnum.NotifyPO, "f18bcd10-d830-46f7-b5d1-0014eb1175ec", 0, NullString)
        SimCore.EnterState("f18bcd10-d830-46f7-b5d1-0014eb1175ec", "FALLBACK_MODE")
        ' Only the top-level variable is set here. The inner levels were put back to NotIn by
        ' RtsExitSSOf_NOT_FAILED when NOT_FAILED was left.
        RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_FALLBACK_MODE
    End Sub

    ''' <summary>
    ''' NOT_FAILED is entered only through RtsDefault_NOT_FAILED: on the initial entry, on the
    ''' return from FALLBACK_MODE, and on the re-entry after a drop from OPERATIONAL.
    ''' </summary>
    Private Sub RtsEnter_NOT_FAILED()

        If Not OperatedStates.Contains("88fe5301-51df-422c-b814-b059d1dc20ca|") Then
            OperatedStates &= "88fe5301-51df-422c-b814-b059d1dc20ca|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyPO, "88fe5301-51df-422c-b814-b059d1dc20ca", 0, NullString)
        SimCore.EnterState("88fe5301-51df-422c-b814-b059d1dc20ca", "NOT_FAILED")
        RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_NOT_FAILED
        ' cOp1_init writes "undefined" to both output ports. Every entry into NOT_FAILED therefore
        ' clears the previous passing and direction report before booting is awaited again.
        cOp1_init()

    End Sub

    ''' <summary>
    ''' Sets only the NOT_FAILED level. The top level was set to NOT_FAILED by RtsEnter_NOT_FAILED
    ''' just before, in RtsDefault_NOT_FAILED.
    ''' </summary>
    Private Sub RtsEnter_WAITING_FOR_FINISHED_BOOTING()

        If Not OperatedStates.Contains("fb9d53a7-5d24-4b1a-bd93-16d037277ccb|") Then
            OperatedStates &= "fb9d53a7-5d24-4b1a-bd93-16d037277ccb|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyPO, "fb9d53a7-5d24-4b1a-bd93-16d037277ccb", 0, NullString)
        SimCore.EnterState("fb9d53a7-5d24-4b1a-bd93-16d037277ccb", "NOT_FAILED::WAITING_FOR_FINISHED_BOOTING")
        RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_WAITING_FOR_FINISHED_BOOTING
    End Sub

    ''' <summary>
    ''' OPERATIONAL has no entry actions. Which direction branch follows is decided by
    ''' RtsDefault_OPERATIONAL after this returns.
    ''' </summary>
    Private Sub RtsEnter_OPERATIONAL()

        If Not OperatedStates.Contains("f1d3afc2-8623-40c3-88fb-f51c43f520c9|") Then
            OperatedStates &= "f1d3afc2-8623-40c3-88fb-f51c43f520c9|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyPO, "f1d3afc2-8623-40c3-88fb-f51c43f520c9", 0, NullString)
        SimCore.EnterState("f1d3afc2-8623-40c3-88fb-f51c43f520c9", "NOT_FAILED::OPERATIONAL")
        RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_OPERATIONAL
    End Sub

    ''' <summary>
    ''' Sets the OPERATIONAL level only. The TDP_WITH_DIRECTION level is set next, by either
    ''' RtsEnter_TECHNICALLY_DISTURBED or RtsDefault_MONITORING_TDP_WITH_DIRECTION.
    ''' </summary>
    Private Sub RtsEnter_TDP_WITH_DIRECTION()

        If Not OperatedStates.Contains("f33f8113-700d-4491-a42d-0c22dd695f2d|") Then
            OperatedStates &= "f33f8113-700d-4491-a42d-0c22dd695f2d|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyPO, "f33f8113-700d-4491-a42d-0c22dd695f2d", 0, NullString)
        SimCore.EnterState("f33f8113-700d-4491-a42d-0c22dd695f2d", "NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION")
        RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITH_DIRECTION
    End Sub

    ''' <summary>
    ''' This is the twin of RtsEnter_TDP_WITH_DIRECTION for the branch chosen when
    ''' D56in_Con_TDP_Without_Direction is True at OPERATIONAL entry.
    ''' </summary>
    Private Sub RtsEnter_TDP_WITHOUT_DIRECTION()

        If Not OperatedStates.Contains("1ad52385-95bc-4dd0-955c-f10a30454e32|") Then
            OperatedStates &= "1ad52385-95bc-4dd0-955c-f10a30454e32|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyPO, "1ad52385-95bc-4dd0-955c-f10a30454e32", 0, NullString)
        SimCore.EnterState("1ad52385-95bc-4dd0-955c-f10a30454e32", "NOT_FAILED::OPERATIONAL::TDP_WITHOUT_DIRECTION")
        RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITHOUT_DIRECTION
    End Sub

    ''' <summary>
    ''' The monitoring composite writes no outputs itself; its leaves do. It is always followed at
    ''' once by entry into NOT_PASSED.
    ''' </summary>
    Private Sub RtsEnter_MONITORING_TDP_WITH_DIRECTION()

        If Not OperatedStates.Contains("62a36bea-2467-42e3-8cfa-2a2bb1424dd2|") Then
            OperatedStates &= "62a36bea-2467-42e3-8cfa-2a2bb1424dd2|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyPO, "62a36bea-2467-42e3-8cfa-2a2bb1424dd2", 0, NullString)
        SimCore.EnterState("62a36bea-2467-42e3-8cfa-2a2bb1424dd2", "NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION::MONITORING_TDP_WITH_DIRECTION")
        RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_MONITORING_TDP_WITH_DIRECTION
    End Sub

    ''' <summary>
    ''' Writes "TDP disturbed" and "without indicated direction". OPERATIONALLY_DISTURBED and both
    ''' _1 twins write the same pair, so the ports alone do not show which of these four states is
    ''' active. This state is left only when the failure input falls (ChgFlg17).
    ''' </summary>
    Private Sub RtsEnter_TECHNICALLY_DISTURBED()

        If Not OperatedStates.Contains("c8770374-80ed-4464-a71f-2a7131ec5243|") Then
            OperatedStates &= "c8770374-80ed-4464-a71f-2a7131ec5243|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyPO, "c8770374-80ed-4464-a71f-2a7131ec5243", 0, NullString)
        SimCore.EnterState("c8770374-80ed-4464-a71f-2a7131ec5243", "NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION::TECHNICALLY_DISTURBED")
        RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_TECHNICALLY_DISTURBED
        'compose(*"TDP disturbed"*) toReportTdpPassingStatus
        d53out_Report_TDP_Passing_Status.SetValue("TDP disturbed")
        'compose(*"without indicated direction"*) toReportTdpDirection
        d54out_Report_TDP_Direction.SetValue("without indicated direction")
    End Sub

    ''' <summary>
    ''' NOT_PASSED is both the default leaf of monitoring and the target of both hold timers in this
    ''' branch. Writing "not passed" here is what withdraws a "passed" report once the TDP delay has
    ''' run out.
    ''' </summary>
    Private Sub RtsEnter_NOT_PASSED()

        If Not OperatedStates.Contains("10cacade-cf07-4824-a4aa-c89b8ece16f2|") Then
            OperatedStates &= "10cacade-cf07-4824-a4aa-c89b8ece16f2|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyPO, "10cacade-cf07-4824-a4aa-c89b8ece16f2", 0, NullString)
        SimCore.EnterState("10cacade-cf07-4824-a4aa-c89b8ece16f2", "NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION::MONITORING_TDP_WITH_DIRECTION::NOT_PASSED")
        RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_NOT_PASSED
        'compose(*"not passed"*) toReportTdpPassingStatus
        d53out_Report_TDP_Passing_Status.SetValue("not passed")
        'compose(*"without indicated direction"*) toReportTdpDirection
        d54out_Report_TDP_Direction.SetValue("without indicated direction")
    End Sub

    ''' <summary>
    ''' Reports "passed" against the reference direction and starts the hold timer. When that timer
    ''' elapses, the machine returns to NOT_PASSED. A further T60 or T62 edge (ChgFlg10) exits and
    ''' re-enters this state, so the timer restarts and the delay counts from the latest edge.
    ''' </summary>
    Private Sub RtsEnter_PASSED_AGAINST_REFERENCE_DIRECTION()

        If Not OperatedStates.Contains("eb843585-7e44-4f13-9c98-ffb8f8ce47ce|") Then
            OperatedStates &= "eb843585-7e44-4f13-9c98-ffb8f8ce47ce|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyPO, "eb843585-7e44-4f13-9c98-ffb8f8ce47ce", 0, NullString)
        SimCore.EnterState("eb843585-7e44-4f13-9c98-ffb8f8ce47ce", "NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION::MONITORING_TDP_WITH_DIRECTION::PASSED_AGAINST_REFERENCE_DIRECTION")
        RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_AGAINST_REFERENCE_DIRECTION
        'compose(*"passed"*) toReportTdpPassingStatus
        d53out_Report_TDP_Passing_Status.SetValue("passed")
        'compose(*"against reference direction"*) toReportTdpDirection
        d54out_Report_TDP_Direction.SetValue("against reference direction")
        ' The delay is read from D55in_Con_t_TDP_Delay at entry. A later change to that input
        ' affects only the next entry, not a timer already running.
        RtsStartTimer(RtsAttPASSED_AGAINST_REFERENCE_DIRECTION_Timer1, D55in_Con_t_TDP_Delay.GetLatchedValue(), CurrentTime)
    End Sub

    ''' <summary>
    ''' This mirrors PASSED_AGAINST_REFERENCE_DIRECTION with "reference direction" as the direction.
    ''' ChgFlg11 (T59 or T62) re-enters it and restarts the hold timer, and ChgFlg12 (T60) switches
    ''' to the opposite direction.
    ''' </summary>
    Private Sub RtsEnter_PASSED_IN_REFERENCE_DIRECTION()

        If Not OperatedStates.Contains("235d2a41-e902-43cc-aa0a-66f4bede699d|") Then
            OperatedStates &= "235d2a41-e902-43cc-aa0a-66f4bede699d|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyPO, "235d2a41-e902-43cc-aa0a-66f4bede699d", 0, NullString)
        SimCore.EnterState("235d2a41-e902-43cc-aa0a-66f4bede699d", "NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION::MONITORING_TDP_WITH_DIRECTION::PASSED_IN_REFERENCE_DIRECTION")
        RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_IN_REFERENCE_DIRECTION
        'compose(*"passed"*) toReportTdpPassingStatus
        d53out_Report_TDP_Passing_Status.SetValue("passed")
        'compose(*"reference direction"*) toReportTdpDirection
        d54out_Report_TDP_Direction.SetValue("reference direction")
        ' This uses the same D55 delay as the against-direction state, but its own timer. Exiting
        ' either state stops only that state's timer.
        RtsStartTimer(RtsAttPASSED_IN_REFERENCE_DIRECTION_Timer1, D55in_Con_t_TDP_Delay.GetLatchedValue(), CurrentTime)
    End Sub

    ''' <summary>
    ''' Reached only when the undefined-pattern wait timer elapses. It starts no timer, so it is
    ''' left only by a passing edge: T59 through ChgFlg13 or T60 through ChgFlg14.
    ''' </summary>
    Private Sub RtsEnter_OPERATIONALLY_DISTURBED()

        If Not OperatedStates.Contains("2a4e6166-be63-4c01-a523-d6f818e48bb5|") Then
            OperatedStates &= "2a4e6166-be63-4c01-a523-d6f818e48bb5|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyPO, "2a4e6166-be63-4c01-a523-d6f818e48bb5", 0, NullString)
        SimCore.EnterState("2a4e6166-be63-4c01-a523-d6f818e48bb5", "NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION::MONITORING_TDP_WITH_DIRECTION::OPERATIONALLY_DISTURBED")
        RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_OPERATIONALLY_DISTURBED
        'compose(*"TDP disturbed"*) toReportTdpPassingStatus
        d53out_Report_TDP_Passing_Status.SetValue("TDP disturbed")
        'compose(*"without indicated direction"*) toReportTdpDirection
        d54out_Report_TDP_Direction.SetValue("without indicated direction")
    End Sub

    ''' <summary>
    ''' Entered from NOT_PASSED on an undefined-pattern edge. It writes no outputs, so "not passed"
    ''' remains on the ports during the wait. "TDP disturbed" appears only if the wait timer elapses
    ''' before a T59 or T60 edge leaves this state.
    ''' </summary>
    Private Sub RtsEnter_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN()

        If Not OperatedStates.Contains("ac6d9fb6-5e3f-4146-b541-07a7d3cbd42f|") Then
            OperatedStates &= "ac6d9fb6-5e3f-4146-b541-07a7d3cbd42f|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyPO, "ac6d9fb6-5e3f-4146-b541-07a7d3cbd42f", 0, NullString)
        SimCore.EnterState("ac6d9fb6-5e3f-4146-b541-07a7d3cbd42f", "NOT_FAILED::OPERATIONAL::TDP_WITH_DIRECTION::MONITORING_TDP_WITH_DIRECTION::WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN")
        RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN
        ' This wait uses D58_Con_t_TDP_Undefined_Delay, a separate setting from the D55 passing
        ' delay.
        RtsStartTimer(RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1, D58_Con_t_TDP_Undefined_Delay.GetLatchedValue(), CurrentTime)
    End Sub

    ''' <summary>
    ''' This is the monitoring composite of the branch without direction. Like its twin it writes
    ''' nothing itself, and it is followed by NOT_PASSED_1.
    ''' </summary>
    Private Sub RtsEnter_MONITORING_TDP_WITHOUT_DIRECTION()

        If Not OperatedStates.Contains("e9163422-b8ec-4a03-aef0-2cba3a2727ec|") Then
            OperatedStates &= "e9163422-b8ec-4a03-aef0-2cba3a2727ec|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyPO, "e9163422-b8ec-4a03-aef0-2cba3a2727ec", 0, NullString)
        SimCore.EnterState("e9163422-b8ec-4a03-aef0-2cba3a2727ec", "NOT_FAILED::OPERATIONAL::TDP_WITHOUT_DIRECTION::MONITORING_TDP_WITHOUT_DIRECTION")
        RtsCurrent_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_MONITORING_TDP_WITHOUT_DIRECTION
    End Sub

    ''' <summary>
    ''' This is the twin of TECHNICALLY_DISTURBED for the branch without direction, with the same
    ''' output values. It is left when the failure input falls (ChgFlg24).
    ''' </summary>
    Private Sub RtsEnter_TECHNICALLY_DISTURBED_1()

        If Not OperatedStates.Contains("85f34ceb-5ca7-4206-8103-c2bc0909d71c|") Then
            OperatedStates &= "85f34ceb-5ca7-4206-8103-c2bc0909d71c|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyPO, "85f34ceb-5ca7-4206-8103-c2bc0909d71c", 0, NullString)
        SimCore.EnterState("85f34ceb-5ca7-4206-8103-c2bc0909d71c", "NOT_FAILED::OPERATIONAL::TDP_WITHOUT_DIRECTION::TECHNICALLY_DISTURBED")
        RtsCurrent_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_TECHNICALLY_DISTURBED_1
        'compose(*"TDP disturbed"*) toReportTdpPassingStatus
        d53out_Report_TDP_Passing_Status.SetValue("TDP disturbed")
        'compose(*"without indicated direction"*) toReportTdpDirection
        d54out_Report_TDP_Direction.SetValue("without indicated direction")
    End Sub

    ''' <summary>
    ''' This is the default leaf of the branch without direction and the target of the PASSED hold
    ''' timer. It writes "not passed" with no direction.
    ''' </summary>
    Private Sub RtsEnter_NOT_PASSED_1()

        If Not OperatedStates.Contains("2073ad47-14ec-4115-a821-001eb8106c95|") Then
            OperatedStates &= "2073ad47-14ec-4115-a821-001eb8106c95|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyPO, "2073ad47-14ec-4115-a821-001eb8106c95", 0, NullString)
        SimCore.EnterState("2073ad47-14ec-4115-a821-001eb8106c95", "NOT_FAILED::OPERATIONAL::TDP_WITHOUT_DIRECTION::MONITORING_TDP_WITHOUT_DIRECTION::NOT_PASSED")
        RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_NOT_PASSED_1
        'compose(*"not passed"*) toReportTdpPassingStatus
        d53out_Report_TDP_Passing_Status.SetValue("not passed")
        'compose(*"without indicated direction"*) toReportTdpDirection
        d54out_Report_TDP_Direction.SetValue("without indicated direction")
    End Sub

    ''' <summary>
    ''' Always reports "without indicated direction" with "passed", because in this branch T61 is
    ''' the only passing input. The hold timer uses the same D55 delay as the directed states. A T61
    ''' or T62 edge (ChgFlg21) re-enters this state and restarts the timer.
    ''' </summary>
    Private Sub RtsEnter_PASSED()

        If Not OperatedStates.Contains("0584dda3-8a6a-48c1-8671-aafe2a6442a5|") Then
            OperatedStates &= "0584dda3-8a6a-48c1-8671-aafe2a6442a5|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyPO, "0584dda3-8a6a-48c1-8671-aafe2a6442a5", 0, NullString)
        SimCore.EnterState("0584dda3-8a6a-48c1-8671-aafe2a6442a5", "NOT_FAILED::OPERATIONAL::TDP_WITHOUT_DIRECTION::MONITORING_TDP_WITHOUT_DIRECTION::PASSED")
        RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_PASSED
        'compose(*"passed"*) toReportTdpPassingStatus
        d53out_Report_TDP_Passing_Status.SetValue("passed")
        'compose(*"without indicated direction"*) toReportTdpDirection
        d54out_Report_TDP_Direction.SetValue("without indicated direction")
        RtsStartTimer(RtsAttPASSED_Timer1, D55in_Con_t_TDP_Delay.GetLatchedValue(), CurrentTime)
    End Sub

    ''' <summary>
    ''' Reached only from WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1 on timer expiry. It
    ''' is left only by a T61 edge (ChgFlg22), which leads back to PASSED.
    ''' </summary>
    Private Sub RtsEnter_OPERATIONALLY_DISTURBED_1()

        If Not OperatedStates.Contains("0fc9eded-b651-43af-aaef-f8bd7229f851|") Then
            OperatedStates &= "0fc9eded-b651-43af-aaef-f8bd7229f851|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyPO, "0fc9eded-b651-43af-aaef-f8bd7229f851", 0, NullString)
        SimCore.EnterState("0fc9eded-b651-43af-aaef-f8bd7229f851", "NOT_FAILED::OPERATIONAL::TDP_WITHOUT_DIRECTION::MONITORING_TDP_WITHOUT_DIRECTION::OPERATIONALLY_DISTURBED")
        RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_OPERATIONALLY_DISTURBED_1
        'compose(*"TDP disturbed"*) toReportTdpPassingStatus
        d53out_Report_TDP_Passing_Status.SetValue("TDP disturbed")
        'compose(*"without indicated direction"*) toReportTdpDirection
        d54out_Report_TDP_Direction.SetValue("without indicated direction")
    End Sub

    ''' <summary>
    ''' Entered from NOT_PASSED_1 on an undefined-pattern edge. The ports keep "not passed" until
    ''' either the D58 wait elapses or a T61 edge moves the machine to PASSED.
    ''' </summary>
    Private Sub RtsEnter_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1()

        If Not OperatedStates.Contains("4deee377-f678-4cd9-b948-51b232572151|") Then
            OperatedStates &= "4deee377-f678-4cd9-b948-51b232572151|"
        End If

        RtsNotify(Me, NotifyEnum.NotifyPO, "4deee377-f678-4cd9-b948-51b232572151", 0, NullString)
        SimCore.EnterState("4deee377-f678-4cd9-b948-51b232572151", "NOT_FAILED::OPERATIONAL::TDP_WITHOUT_DIRECTION::MONITORING_TDP_WITHOUT_DIRECTION::WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN")
        RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1
        RtsStartTimer(RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1, D58_Con_t_TDP_Undefined_Delay.GetLatchedValue(), CurrentTime)
    End Sub

    ''' <summary>
    ''' Every RtsExit_ method does nothing unless its state is the active one at its level, so the
    ''' Select dispatchers in RtsExitSSOf_ can call them without checking first. The OO notification
    ''' comes before the recursive exit, so a parent's exit is reported before its children's.
    ''' </summary>
    Private Sub RtsExit_FALLBACK_MODE()

        'Exit timers located inside this state
        If RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_FALLBACK_MODE Then
            RtsNotify(Me, NotifyEnum.NotifyOO, "f18bcd10-d830-46f7-b5d1-0014eb1175ec", 0, NullString)
            RtsExitSSOf_FALLBACK_MODE()
        End If
    End Sub

    ''' <summary>
    ''' Leaving NOT_FAILED tears down the whole active branch below it. Any running hold or wait
    ''' timer is stopped on the way through the leaf exits.
    ''' </summary>
    Private Sub RtsExit_NOT_FAILED()

        'Exit timers located inside this state
        If RtsCurrent_F_Observe_TDP = RtsF_Observe_TDP_States.RtsF_Observe_TDP_States_NOT_FAILED Then
            RtsNotify(Me, NotifyEnum.NotifyOO, "88fe5301-51df-422c-b814-b059d1dc20ca", 0, NullString)
            RtsExitSSOf_NOT_FAILED()
        End If
    End Sub

    Private Sub RtsExit_WAITING_FOR_FINISHED_BOOTING()

        'Exit timers located inside this state
        If RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_WAITING_FOR_FINISHED_BOOTING Then
            RtsNotify(Me, NotifyEnum.NotifyOO, "fb9d53a7-5d24-4b1a-bd93-16d037277ccb", 0, NullString)
            RtsExitSSOf_WAITING_FOR_FINISHED_BOOTING()
        End If
    End Sub

    ''' <summary>
    ''' The level variable is left as it was. The caller's next RtsEnter_ or RtsExitSSOf_ overwrites
    ''' it.
    ''' </summary>
    Private Sub RtsExit_OPERATIONAL()

        'Exit timers located inside this state
        If RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_OPERATIONAL Then
            RtsNotify(Me, NotifyEnum.NotifyOO, "f1d3afc2-8623-40c3-88fb-f51c43f520c9", 0, NullString)
            RtsExitSSOf_OPERATIONAL()
        End If
    End Sub

    ''' <summary>
    ''' Exits the whole directed branch, including whichever monitoring leaf is active and its
    ''' timer.
    ''' </summary>
    Private Sub RtsExit_TDP_WITH_DIRECTION()

        'Exit timers located inside this state
        If RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITH_DIRECTION Then
            RtsNotify(Me, NotifyEnum.NotifyOO, "f33f8113-700d-4491-a42d-0c22dd695f2d", 0, NullString)
            RtsExitSSOf_TDP_WITH_DIRECTION()
        End If
    End Sub

    Private Sub RtsExit_TDP_WITHOUT_DIRECTION()

        'Exit timers located inside this state
        If RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITHOUT_DIRECTION Then
            RtsNotify(Me, NotifyEnum.NotifyOO, "1ad52385-95bc-4dd0-955c-f10a30454e32", 0, NullString)
            RtsExitSSOf_TDP_WITHOUT_DIRECTION()
        End If
    End Sub

    ''' <summary>
    ''' Reached from RtsRunToCompletion on a failure edge (ChgFlg5) and from
    ''' RtsExitSSOf_TDP_WITH_DIRECTION during a wider exit.
    ''' </summary>
    Private Sub RtsExit_MONITORING_TDP_WITH_DIRECTION()

        'Exit timers located inside this state
        If RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_MONITORING_TDP_WITH_DIRECTION Then
            RtsNotify(Me, NotifyEnum.NotifyOO, "62a36bea-2467-42e3-8cfa-2a2bb1424dd2", 0, NullString)
            RtsExitSSOf_MONITORING_TDP_WITH_DIRECTION()
        End If
    End Sub

    Private Sub RtsExit_TECHNICALLY_DISTURBED()

        'Exit timers located inside this state
        If RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_TECHNICALLY_DISTURBED Then
            RtsNotify(Me, NotifyEnum.NotifyOO, "c8770374-80ed-4464-a71f-2a7131ec5243", 0, NullString)
            RtsExitSSOf_TECHNICALLY_DISTURBED()
        End If
    End Sub

    ''' <summary>
    ''' After this exit the monitoring level still names NOT_PASSED. Every caller follows with an
    ''' RtsEnter_ of a sibling, or is RtsExitSSOf_MONITORING_TDP_WITH_DIRECTION, which sets NotIn.
    ''' </summary>
    Private Sub RtsExit_NOT_PASSED()

        'Exit timers located inside this state
        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_NOT_PASSED Then
            RtsNotify(Me, NotifyEnum.NotifyOO, "10cacade-cf07-4824-a4aa-c89b8ece16f2", 0, NullString)
            RtsExitSSOf_NOT_PASSED()
        End If
    End Sub

    ''' <summary>
    ''' The timer is stopped after the notification and the leaf bookkeeping. Its expiry cannot
    ''' later drive a transition out of a state that is no longer active.
    ''' </summary>
    Private Sub RtsExit_PASSED_AGAINST_REFERENCE_DIRECTION()

        'Exit timers located inside this state
        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_AGAINST_REFERENCE_DIRECTION Then
            RtsNotify(Me, NotifyEnum.NotifyOO, "eb843585-7e44-4f13-9c98-ffb8f8ce47ce", 0, NullString)
            RtsExitSSOf_PASSED_AGAINST_REFERENCE_DIRECTION()

            ' This stop is also what makes a re-entry through ChgFlg10 restart the delay instead
            ' of keeping the old expiry.
            RtsStopTimer(RtsAttPASSED_AGAINST_REFERENCE_DIRECTION_Timer1)

        End If
    End Sub

    ''' <summary>
    ''' This mirrors the against-direction exit. Its timer is stopped so that switching direction on
    ''' a T60 edge (ChgFlg12) drops the old hold time.
    ''' </summary>
    Private Sub RtsExit_PASSED_IN_REFERENCE_DIRECTION()

        'Exit timers located inside this state
        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_PASSED_IN_REFERENCE_DIRECTION Then
            RtsNotify(Me, NotifyEnum.NotifyOO, "235d2a41-e902-43cc-aa0a-66f4bede699d", 0, NullString)
            RtsExitSSOf_PASSED_IN_REFERENCE_DIRECTION()

            RtsStopTimer(RtsAttPASSED_IN_REFERENCE_DIRECTION_Timer1)

        End If
    End Sub

    Private Sub RtsExit_OPERATIONALLY_DISTURBED()

        'Exit timers located inside this state
        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_OPERATIONALLY_DISTURBED Then
            RtsNotify(Me, NotifyEnum.NotifyOO, "2a4e6166-be63-4c01-a523-d6f818e48bb5", 0, NullString)
            RtsExitSSOf_OPERATIONALLY_DISTURBED()
        End If
    End Sub

    ''' <summary>
    ''' Stopping the wait timer here is what prevents OPERATIONALLY_DISTURBED when a passing edge
    ''' ends the wait early.
    ''' </summary>
    Private Sub RtsExit_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN()

        'Exit timers located inside this state
        If RtsCurrent_MONITORING_TDP_WITH_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITH_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN Then
            RtsNotify(Me, NotifyEnum.NotifyOO, "ac6d9fb6-5e3f-4146-b541-07a7d3cbd42f", 0, NullString)
            RtsExitSSOf_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN()

            RtsStopTimer(RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_Timer1)

        End If
    End Sub

    Private Sub RtsExit_MONITORING_TDP_WITHOUT_DIRECTION()

        'Exit timers located inside this state
        If RtsCurrent_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_MONITORING_TDP_WITHOUT_DIRECTION Then
            RtsNotify(Me, NotifyEnum.NotifyOO, "e9163422-b8ec-4a03-aef0-2cba3a2727ec", 0, NullString)
            RtsExitSSOf_MONITORING_TDP_WITHOUT_DIRECTION()
        End If
    End Sub

    Private Sub RtsExit_TECHNICALLY_DISTURBED_1()

        'Exit timers located inside this state
        If RtsCurrent_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_TECHNICALLY_DISTURBED_1 Then
            RtsNotify(Me, NotifyEnum.NotifyOO, "85f34ceb-5ca7-4206-8103-c2bc0909d71c", 0, NullString)
            RtsExitSSOf_TECHNICALLY_DISTURBED_1()
        End If
    End Sub

    Private Sub RtsExit_NOT_PASSED_1()

        'Exit timers located inside this state
        If RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_NOT_PASSED_1 Then
            RtsNotify(Me, NotifyEnum.NotifyOO, "2073ad47-14ec-4115-a821-001eb8106c95", 0, NullString)
            RtsExitSSOf_NOT_PASSED_1()
        End If
    End Sub

    ''' <summary>
    ''' The PASSED hold timer is stopped on every exit, including the self re-entry through
    ''' ChgFlg21.
    ''' </summary>
    Private Sub RtsExit_PASSED()

        'Exit timers located inside this state
        If RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_PASSED Then
            RtsNotify(Me, NotifyEnum.NotifyOO, "0584dda3-8a6a-48c1-8671-aafe2a6442a5", 0, NullString)
            RtsExitSSOf_PASSED()

            RtsStopTimer(RtsAttPASSED_Timer1)

        End If
    End Sub

    Private Sub RtsExit_OPERATIONALLY_DISTURBED_1()

        'Exit timers located inside this state
        If RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_OPERATIONALLY_DISTURBED_1 Then
            RtsNotify(Me, NotifyEnum.NotifyOO, "0fc9eded-b651-43af-aaef-f8bd7229f851", 0, NullString)
            RtsExitSSOf_OPERATIONALLY_DISTURBED_1()
        End If
    End Sub

    ''' <summary>
    ''' A T61 edge during the wait (ChgFlg23) goes through here, so the wait never reaches
    ''' OPERATIONALLY_DISTURBED_1.
    ''' </summary>
    Private Sub RtsExit_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1()

        'Exit timers located inside this state
        If RtsCurrent_MONITORING_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPMONITORING_TDP_WITHOUT_DIRECTION_States_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1 Then
            RtsNotify(Me, NotifyEnum.NotifyOO, "4deee377-f678-4cd9-b948-51b232572151", 0, NullString)
            RtsExitSSOf_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1()

            RtsStopTimer(RtsAttWAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1_Timer1)

        End If
    End Sub

    ''' <summary>
    ''' Leaf states have no children, so this second half of their exit only records the id in
    ''' OperatedStates.
    ''' </summary>
    Private Sub RtsExitSSOf_FALLBACK_MODE()
        If Not OperatedStates.Contains("f18bcd10-d830-46f7-b5d1-0014eb1175ec|") Then
            OperatedStates &= "f18bcd10-d830-46f7-b5d1-0014eb1175ec|"
        End If
    End Sub

    ''' <summary>
    ''' Records the id and exits the active child. Only then does it mark the NOT_FAILED level
    ''' NotIn, so the child's exit still sees its own level value. If the level is already NotIn,
    ''' the Select matches nothing and only the reset runs.
    ''' </summary>
    Private Sub RtsExitSSOf_NOT_FAILED()
        If Not OperatedStates.Contains("88fe5301-51df-422c-b814-b059d1dc20ca|") Then
            OperatedStates &= "88fe5301-51df-422c-b814-b059d1dc20ca|"
        End If

        Select Case RtsCurrent_NOT_FAILED
            Case RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_WAITING_FOR_FINISHED_BOOTING
                RtsExit_WAITING_FOR_FINISHED_BOOTING()
            Case RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_OPERATIONAL
                RtsExit_OPERATIONAL()
        End Select

        ' This reset, and the same step in the other RtsExitSSOf_ composites, is what puts a level
        ' back to NotIn. The RtsExit_ methods themselves leave it alone.
        RtsCurrent_NOT_FAILED = RtsF_Observe_TDPNOT_FAILED_States.RtsF_Observe_TDPNOT_FAILED_States_NotIn_NOT_FAILED
    End Sub

    Private Sub RtsExitSSOf_WAITING_FOR_FINISHED_BOOTING()
        If Not OperatedStates.Contains("fb9d53a7-5d24-4b1a-bd93-16d037277ccb|") Then
            OperatedStates &= "fb9d53a7-5d24-4b1a-bd93-16d037277ccb|"
        End If
    End Sub

    ''' <summary>
    ''' Exits whichever direction branch is active, then clears the OPERATIONAL level. The next
    ''' RtsDefault_OPERATIONAL can therefore pick a different branch.
    ''' </summary>
    Private Sub RtsExitSSOf_OPERATIONAL()
        If Not OperatedStates.Contains("f1d3afc2-8623-40c3-88fb-f51c43f520c9|") Then
            OperatedStates &= "f1d3afc2-8623-40c3-88fb-f51c43f520c9|"
        End If

        Select Case RtsCurrent_OPERATIONAL
            Case RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITH_DIRECTION
                RtsExit_TDP_WITH_DIRECTION()
            Case RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_TDP_WITHOUT_DIRECTION
                RtsExit_TDP_WITHOUT_DIRECTION()
        End Select

        RtsCurrent_OPERATIONAL = RtsF_Observe_TDPOPERATIONAL_States.RtsF_Observe_TDPOPERATIONAL_States_NotIn_OPERATIONAL
    End Sub

    ''' <summary>
    ''' A TDP_WITH_DIRECTION level at NotIn means neither child runs an exit. The reset below then
    ''' has no effect.
    ''' </summary>
    Private Sub RtsExitSSOf_TDP_WITH_DIRECTION()
        If Not OperatedStates.Contains("f33f8113-700d-4491-a42d-0c22dd695f2d|") Then
            OperatedStates &= "f33f8113-700d-4491-a42d-0c22dd695f2d|"
        End If

        Select Case RtsCurrent_TDP_WITH_DIRECTION
            Case RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_MONITORING_TDP_WITH_DIRECTION
                RtsExit_MONITORING_TDP_WITH_DIRECTION()
            Case RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_TECHNICALLY_DISTURBED
                RtsExit_TECHNICALLY_DISTURBED()
        End Select

        RtsCurrent_TDP_WITH_DIRECTION = RtsF_Observe_TDPTDP_WITH_DIRECTION_States.RtsF_Observe_TDPTDP_WITH_DIRECTION_States_NotIn_TDP_WITH_DIRECTION
    End Sub

    Private Sub RtsExitSSOf_TDP_WITHOUT_DIRECTION()
        If Not OperatedStates.Contains("1ad52385-95bc-4dd0-955c-f10a30454e32|") Then
            OperatedStates &= "1ad52385-95bc-4dd0-955c-f10a30454e32|"
        End If

        Select Case RtsCurrent_TDP_WITHOUT_DIRECTION
            Case RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_MONITORING_TDP_WITHOUT_DIRECTION
                RtsExit_MONITORING_TDP_WITHOUT_DIRECTION()
            Case RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_TECHNICALLY_DISTURBED_1
                RtsExit_TECHNICALLY_DISTURBED_1()
        End Select

        RtsCurrent_TDP_WITHOUT_DIRECTION = RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States.RtsF_Observe_TDPTDP_WITHOUT_DIRECTION_States_NotIn_TDP_WITHOUT_DIRECTION
    End Sub

    ''' <summary>
    ''' Of the five leaves, the two passing states and the waiting state own timers, and their exits
    ''' stop them. After this, no timer of the directed branch is left running.
    ''' </summary>
    Private Sub RtsExitSSOf_MONITORING_TDP_WITH_DIRECTION()
        If Not OperatedStates.Contains("62a36bea-2467-42e3-8cfa-2a2bb1424dd2|") Then
            OperatedStates &= "62a36bea-2467-42e3-8cfa-2a2bb1424dd2|"
        End If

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
        If Not OperatedStates.Contains("c8770374-80ed-4464-a71f-2a7131ec5243|") Then
            OperatedStates &= "c8770374-80ed-4464-a71f-2a7131ec5243|"
        End If
    End Sub

    Private Sub RtsExitSSOf_NOT_PASSED()
        If Not OperatedStates.Contains("10cacade-cf07-4824-a4aa-c89b8ece16f2|") Then
            OperatedStates &= "10cacade-cf07-4824-a4aa-c89b8ece16f2|"
        End If
    End Sub

    Private Sub RtsExitSSOf_PASSED_AGAINST_REFERENCE_DIRECTION()
        If Not OperatedStates.Contains("eb843585-7e44-4f13-9c98-ffb8f8ce47ce|") Then
            OperatedStates &= "eb843585-7e44-4f13-9c98-ffb8f8ce47ce|"
        End If
    End Sub

    Private Sub RtsExitSSOf_PASSED_IN_REFERENCE_DIRECTION()
        If Not OperatedStates.Contains("235d2a41-e902-43cc-aa0a-66f4bede699d|") Then
            OperatedStates &= "235d2a41-e902-43cc-aa0a-66f4bede699d|"
        End If
    End Sub

    Private Sub RtsExitSSOf_OPERATIONALLY_DISTURBED()
        If Not OperatedStates.Contains("2a4e6166-be63-4c01-a523-d6f818e48bb5|") Then
            OperatedStates &= "2a4e6166-be63-4c01-a523-d6f818e48bb5|"
        End If
    End Sub

    Private Sub RtsExitSSOf_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN()
        If Not OperatedStates.Contains("ac6d9fb6-5e3f-4146-b541-07a7d3cbd42f|") Then
            OperatedStates &= "ac6d9fb6-5e3f-4146-b541-07a7d3cbd42f|"
        End If
    End Sub

    ''' <summary>
    ''' This is the same teardown for the branch without direction. The PASSED timer and the wait
    ''' timer are the two that can be stopped here.
    ''' </summary>
    Private Sub RtsExitSSOf_MONITORING_TDP_WITHOUT_DIRECTION()
        If Not OperatedStates.Contains("e9163422-b8ec-4a03-aef0-2cba3a2727ec|") Then
            OperatedStates &= "e9163422-b8ec-4a03-aef0-2cba3a2727ec|"
        End If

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
        If Not OperatedStates.Contains("85f34ceb-5ca7-4206-8103-c2bc0909d71c|") Then
            OperatedStates &= "85f34ceb-5ca7-4206-8103-c2bc0909d71c|"
        End If
    End Sub

    Private Sub RtsExitSSOf_NOT_PASSED_1()
        If Not OperatedStates.Contains("2073ad47-14ec-4115-a821-001eb8106c95|") Then
            OperatedStates &= "2073ad47-14ec-4115-a821-001eb8106c95|"
        End If
    End Sub

    Private Sub RtsExitSSOf_PASSED()
        If Not OperatedStates.Contains("0584dda3-8a6a-48c1-8671-aafe2a6442a5|") Then
            OperatedStates &= "0584dda3-8a6a-48c1-8671-aafe2a6442a5|"
        End If
    End Sub

    Private Sub RtsExitSSOf_OPERATIONALLY_DISTURBED_1()
        If Not OperatedStates.Contains("0fc9eded-b651-43af-aaef-f8bd7229f851|") Then
            OperatedStates &= "0fc9eded-b651-43af-aaef-f8bd7229f851|"
        End If
    End Sub

    Private Sub RtsExitSSOf_WAITING_DELAY_OF_NOTIFICATION_OF_UNDEFINED_PATTERN_1()
        If Not OperatedStates.Contains("4deee377-f678-4cd9-b948-51b232572151|") Then
            OperatedStates &= "4deee377-f678-4cd9-b948-51b232572151|"
        End If
    End Sub

    ''' <summary>
    ''' Default entry of NOT_FAILED: it enters NOT_FAILED, which resets both ports to "undefined",
    ''' then its initial leaf WAITING_FOR_FINISHED_BOOTING. The notifications around each entry
    ''' report the default path to the runtime under their own ids. It is used for the first entry
    ''' and for every later return to NOT_FAILED.
    ''' </summary>
    Private Sub RtsDefault_NOT_FAILED()
        RtsNotify(Me, NotifyEnum.NotifyPO, "3c1845fc-8d72-4ba6-b49f-23c29a6b0046", 0, NullString)
        RtsNotify(Me, NotifyEnum.NotifyOO, "3c1845fc-8d72-4ba6-b49f-23c29a6b0046", 0, NullString)
        RtsEnter_NOT_FAILED()

        RtsNotify(Me, NotifyEnum.NotifySO, "57433c8f-3e85-442c-8ed6-f52602d7c83c", 0, NullString)
        RtsEnter_WAITING_FOR_FINISHED_BOOTING()

    End Sub

    ''' <summary>
    ''' D56in_Con_TDP_Without_Direction is read only here, at entry into OPERATIONAL, and no change
    ''' trigger reads it. Changing it while OPERATIONAL has no effect until OPERATIONAL is left
    ''' (through BOOTING or NO_OPERATING_VOLTAGE) and later re-entered. For example, a value of True
    ''' leads to TDP_WITHOUT_DIRECTION and then either NOT_PASSED_1 or TECHNICALLY_DISTURBED_1.
    ''' </summary>
    Private Sub RtsDefault_OPERATIONAL()
        RtsNotify(Me, NotifyEnum.NotifyPO, "5837ba00-142d-4111-b0f8-5c798fca68cd", 0, NullString)
        RtsNotify(Me, NotifyEnum.NotifyOO, "5837ba00-142d-4111-b0f8-5c798fca68cd", 0, NullString)
        RtsEnter_OPERATIONAL()

        If D56in_Con_TDP_Without_Direction.GetLatchedValue() Then


            RtsNotify(Me, NotifyEnum.NotifySO, "7313e922-75c7-4e3b-8ba3-127ac03d7fdb", 0, NullString)
            RtsNotify(Me, NotifyEnum.NotifySO, "cfad3955-f101-4102-aa3f-b8c709a37299", 0, NullString)
            RtsDefault_TDP_WITHOUT_DIRECTION()

        Else

            RtsNotify(Me, NotifyEnum.NotifySO, "7313e922-75c7-4e3b-8ba3-127ac03d7fdb", 0, NullString)
            RtsNotify(Me, NotifyEnum.NotifySO, "4e071ead-5b4a-4539-bf82-5f3487cf9a14", 0, NullString)
            RtsDefault_TDP_WITH_DIRECTION()

        End If

    End Sub

    ''' <summary>
    ''' A critical failure that is already True at entry goes straight to TECHNICALLY_DISTURBED.
    ''' Otherwise monitoring starts in NOT_PASSED. This check at entry matters because ChgFlg5
    ''' reacts only to a rising edge, so a failure that is already present would not be seen until
    ''' it fell and rose again.
    ''' </summary>
    Private Sub RtsDefault_TDP_WITH_DIRECTION()

        RtsNotify(Me, NotifyEnum.NotifyPO, "00995a29-5634-4058-b5e2-e10aee53f08d", 0, NullString)
        RtsNotify(Me, NotifyEnum.NotifyOO, "00995a29-5634-4058-b5e2-e10aee53f08d", 0, NullString)
        RtsEnter_TDP_WITH_DIRECTION()
        If D63in_Critical_Failure_TDP.GetLatchedValue() Then

            RtsNotify(Me, NotifyEnum.NotifySO, "af29e859-fb19-4ddb-86ea-06b747f5b331", 0, NullString)

            RtsNotify(Me, NotifyEnum.NotifySO, "c9a28163-33c6-4489-bf09-bdb596974054", 0, NullString)
            RtsEnter_TECHNICALLY_DISTURBED()

        Else

            RtsNotify(Me, NotifyEnum.NotifySO, "af29e859-fb19-4ddb-86ea-06b747f5b331", 0, NullString)

            RtsNotify(Me, NotifyEnum.NotifySO, "88de1609-5046-4f0d-8d38-b4034269f260", 0, NullString)
            RtsDefault_MONITORING_TDP_WITH_DIRECTION()

        End If


    End Sub

    ''' <summary>
    ''' Used at first entry and when TECHNICALLY_DISTURBED clears (ChgFlg17). In both cases
    ''' monitoring restarts from NOT_PASSED, so the ports go from "TDP disturbed" to "not passed" on
    ''' recovery.
    ''' </summary>
    Private Sub RtsDefault_MONITORING_TDP_WITH_DIRECTION()
        RtsNotify(Me, NotifyEnum.NotifyPO, "70aced2c-be12-4a04-936f-6a84fd81a2ff", 0, NullString)
        RtsNotify(Me, NotifyEnum.NotifyOO, "70aced2c-be12-4a04-936f-6a84fd81a2ff", 0, NullString)
        RtsEnter_MONITORING_TDP_WITH_DIRECTION()

        RtsNotify(Me, NotifyEnum.NotifySO, "2fb7d8b6-1a81-47c3-aea2-37b5260f475a", 0, NullString)
        RtsEnter_NOT_PASSED()
    End Sub

    ''' <summary>
    ''' This mirrors RtsDefault_TDP_WITH_DIRECTION for the branch without direction, with the same
    ''' check at entry on D63in_Critical_Failure_TDP.
    ''' </summary>
    Private Sub RtsDefault_TDP_WITHOUT_DIRECTION()

        RtsNotify(Me, NotifyEnum.NotifyPO, "635d429a-4bdf-459d-b5b7-b1ae286bc4c9", 0, NullString)
        RtsNotify(Me, NotifyEnum.NotifyOO, "635d429a-4bdf-459d-b5b7-b1ae286bc4c9", 0, NullString)

        RtsEnter_TDP_WITHOUT_DIRECTION()

        If D63in_Critical_Failure_TDP.GetLatchedValue() Then

            RtsNotify(Me, NotifyEnum.NotifySO, "73afa93f-5216-4f6d-890e-8c1d1dfee6f6", 0, NullString)

            RtsNotify(Me, NotifyEnum.NotifySO, "ef411fb8-5ac9-412e-a6db-985f2efd39e0", 0, NullString)
            RtsEnter_TECHNICALLY_DISTURBED_1()

        Else

            RtsNotify(Me, NotifyEnum.NotifySO, "73afa93f-5216-4f6d-890e-8c1d1dfee6f6", 0, NullString)

            RtsNotify(Me, NotifyEnum.NotifySO, "8b974d06-403f-4cc3-9fd9-1ae19db186a7", 0, NullString)
            RtsDefault_MONITORING_TDP_WITHOUT_DIRECTION()

        End If


    End Sub

    ''' <summary>
    ''' Used at first entry and when TECHNICALLY_DISTURBED_1 clears (ChgFlg24). Monitoring always
    ''' resumes in NOT_PASSED_1.
    ''' </summary>
    Private Sub RtsDefault_MONITORING_TDP_WITHOUT_DIRECTION()
        RtsNotify(Me, NotifyEnum.NotifyPO, "9711ae35-85f3-4f99-94ca-1b39e954d838", 0, NullString)
        RtsNotify(Me, NotifyEnum.NotifyOO, "9711ae35-85f3-4f99-94ca-1b39e954d838", 0, NullString)
        RtsEnter_MONITORING_TDP_WITHOUT_DIRECTION()

        RtsNotify(Me, NotifyEnum.NotifySO, "e5eef110-8a4f-4fbf-9705-b204ed9e0b9f", 0, NullString)
        RtsEnter_NOT_PASSED_1()
    End Sub

#End Region

End Class
End Namespace
