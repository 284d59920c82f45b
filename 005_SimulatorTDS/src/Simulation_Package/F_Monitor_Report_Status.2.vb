' Simulates a reporting function as a hierarchical state machine. After a one-time default entry
' it rests in MONITORING_REPORT_STATUS::WAITING_FOR_REPORT_STATUS. A queued Start_Status_Report
' moves it into WAITING_FOR_STATUS_REPORTS, whose three parallel regions are each entered in their
' waiting state; the next run-to-completion step sees all three waiting, leaves, sends
' Status_Report_Completed on p3inout and returns to WAITING_FOR_REPORT_STATUS. SMGInitialize must
' run first to create the RtsBusy lock and put every state field into its NotIn value; SMQueueStep
' then performs the default entry, drains the queue, advances time and runs the change-event pass.
' Every state entry and exit is reported through RtsNotify and SimCore and recorded in
' OperatedStates, and the attribute callbacks read and write the state fields as strings.
Imports SimSupport.SimPrimitives
Imports SMSupport.RtsBase

Namespace Simulation_Package
''' <summary>
''' Implements SMSupport.SMQueued, so its queue is reached through GetQueue and driven by
''' SMQueueStep. Each region has one field for its current state and uses that region's NotIn value
''' while inactive.
''' </summary>
<System.ComponentModel.ToolboxItem(false)> Public Class F_Monitor_Report_Status
    Implements SMSupport.SMQueued
    ''' <summary>
    ''' Top-level state: NotIn until the default entry in RtsRunToCompletion, then
    ''' MONITORING_REPORT_STATUS; among the shown methods only SMGInitialize sets it back to NotIn.
    ''' </summary>
    Private RtsCurrent_F_Monitor_Report_Status As RtsF_Monitor_Report_Status_States
    ''' <summary>
    ''' Child state of MONITORING_REPORT_STATUS, alternating between WAITING_FOR_REPORT_STATUS and
    ''' WAITING_FOR_STATUS_REPORTS; only SMGInitialize and RtsExitSSOf_MONITORING_REPORT_STATUS set
    ''' it to NotIn.
    ''' </summary>
    Private RtsCurrent_MONITORING_REPORT_STATUS As RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States
    ''' <summary>
    ''' This field and the two below are the parallel regions of WAITING_FOR_STATUS_REPORTS. Each
    ''' holds its waiting value only while that parent is active and is forced to NotIn when the
    ''' parent exits, which keeps the completion test in RtsRunToCompletion from firing twice.
    ''' </summary>
    Private RtsCurrent_TVPS_STATUS_AXLE_COUNTER As RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States
    Private RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS As RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States
    Private RtsCurrent_TDP As RtsF_Monitor_Report_StatusTDP_States
    ''' <summary>
    ''' Held by SMGInitialize and RtsStart_Status_Report around their state changes. It is created
    ''' in SMGInitialize, so no event may be dispatched before that call.
    ''' </summary>
    Private RtsBusy As SMSupport.RtsSemaphore
    Const TickDivider As Single = 0.05
    Private CurrentTime As SMSupport.Time
    ''' <summary>
    ''' Pipe-terminated list of state ids entered or exited since RunChangeEvents last cleared it.
    ''' Every append is guarded by Contains, so each id appears at most once. SenseTrigger reads it
    ''' to skip states already operated in the current pass.
    ''' </summary>
    Private OperatedStates As String = ""
    ''' <summary>
    ''' False until SMQueueStep has run the initial default entry, so that entry happens once per
    ''' instance.
    ''' </summary>
    Private SMStarted As Boolean
    ''' <summary>
    ''' Overwritten by the queue before each message is dispatched, so it holds the sender of the
    ''' latest message only.
    ''' </summary>
    Protected Sender As Object

    ''' <summary>
    ''' Queue owned by this machine; DispatchOne receives each queued message and maps its numeric
    ''' id to an event handler.
    ''' </summary>
    Protected Class F_Monitor_Report_StatusSMQueue
        Inherits SMSupport.SMQueue
        Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)
            Dim GenericTarget As F_Monitor_Report_Status = Target
            ' Sender is stored before the id is examined, so it changes even for messages that
            ' match no case.
            GenericTarget.Sender = Msg.GetSender()

            ' Only id 5 is handled; a message with any other id is consumed without any change of
            ' state.
            Select Case Msg.GetId()

                Case 5

                    'Start_Status_Report_
                    Dim TheEvent As Start_Status_Report = CType(Msg, Start_Status_Report)
                    ' Runs the transition and the completion steps that follow it synchronously
                    ' under RtsBusy, and returns only when they are finished.
                    GenericTarget.RtsStart_Status_Report()

            End Select
        End Sub
    End Class
    ''' <summary>
    ''' One queue per instance, returned by GetQueue and drained in SMQueueStep.
    ''' </summary>
    Private TheQueue As F_Monitor_Report_StatusSMQueue = New F_Monitor_Report_StatusSMQueue

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Receives every state entry as an id plus a path such as
    ''' MONITORING_REPORT_STATUS::WAITING_FOR_REPORT_STATUS. It must refer to a device core before
    ''' the first run-to-completion step, because each RtsEnter_ method calls it.
    ''' </summary>
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore


    ''' <summary>
    ''' The only port written in this class: Status_Report_Completed is sent on it each time a
    ''' report cycle finishes.
    ''' </summary>
    Protected p3inout As SySimFWK.OInputOutputPort(Of F_SCI_Specific)
    ''' <summary>
    ''' This port and the two below appear only in DecrementInPorts and MaskInPorts; no transition
    ''' here reads their content.
    ''' </summary>
    Protected p52in As SySimFWK.OInputPort(Of SCI_TDS_TDP)
    Protected p51in As SySimFWK.OInputPort(Of SCI_TDS_Track_Circuits)
    Protected p2in As SySimFWK.OInputPort(Of SCI_TDS_Report_TVPS)
    ''' <summary>
    ''' Performs at most one completion transition per call and reports through RetValue whether it
    ''' did, so callers loop until it returns False. Example after a Start_Status_Report: the
    ''' regions hold WAITING, WAITING_1 and WAITING_2, so the first test fires, a report is sent and
    ''' WAITING_FOR_REPORT_STATUS is re-entered. On the next call the regions are NotIn and the top
    ''' state is MONITORING_REPORT_STATUS, so RetValue is False and the loop stops.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        ' Completion of WAITING_FOR_STATUS_REPORTS fires only when all three regions hold their
        ' waiting values, which is the case right after RtsDefault_WAITING_FOR_STATUS_REPORTS.
        ' VB's And evaluates every comparison, with no short-circuit.
        If ((RtsCurrent_TDP = RtsF_Monitor_Report_StatusTDP_States.RtsF_Monitor_Report_StatusTDP_States_WAITING_2) And (RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS = RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States.RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States_WAITING_1) And (RtsCurrent_TVPS_STATUS_AXLE_COUNTER = RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States.RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States_WAITING)) Then
            ' Exiting first resets the three regions to NotIn, so this test cannot match again
            ' until the next Start_Status_Report re-enters them.
            Call RtsExit_WAITING_FOR_STATUS_REPORTS()
            RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotify, "791268c2-4a6b-44e7-934b-d61889e30cd2", 0, SimSupport.SimPrimitives.NullString)
            RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotify, "cd54d482-e0f5-4fb4-8bf4-2cced24c58c6", 0, SimSupport.SimPrimitives.NullString)
            RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotify, "3a6f074c-e09f-41e6-bf72-51fca467347a", 0, SimSupport.SimPrimitives.NullString)
            RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotify, "0a651756-9ed2-4ac5-ae75-8cc4aa9664a5", 0, SimSupport.SimPrimitives.NullString)

            ' Sent once per completed cycle, after the parent has been exited and before
            ' WAITING_FOR_REPORT_STATUS is entered again.
            p3inout.SendEvent(New Status_Report_Completed)
            Call RtsEnter_WAITING_FOR_REPORT_STATUS()
            RetValue = True
            Exit Sub
        End If

        ' Default entry of the whole machine. It is taken only while the top state is NotIn, which
        ' holds from SMGInitialize until the first run-to-completion loop in SMQueueStep.
        If (RtsCurrent_F_Monitor_Report_Status = RtsF_Monitor_Report_Status_States.RtsF_Monitor_Report_Status_States_NotIn_F_Monitor_Report_Status) Then
            RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyEnter, "91dc4d27-514f-4d54-b132-c82e52c10dee", 0, SimSupport.SimPrimitives.NullString)
            RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyExit, "91dc4d27-514f-4d54-b132-c82e52c10dee", 0, SimSupport.SimPrimitives.NullString)
            RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotify, "988a3334-daa7-4869-bec2-3d4e34d02faa", 0, SimSupport.SimPrimitives.NullString)
            ' Enters MONITORING_REPORT_STATUS and its initial child WAITING_FOR_REPORT_STATUS; the
            ' three regions stay NotIn.
            Call RtsDefault_MONITORING_REPORT_STATUS()
            RetValue = True
            Exit Sub
        End If

        ' Neither transition applied, which ends the caller's loop.
        RetValue = False
    End Sub


    ''' <summary>
    ''' Registers the instance and puts every state field into its NotIn value. The reset is
    ''' required: each enum's value 0 is a waiting state, so fields left at their default 0 would
    ''' satisfy the completion test in RtsRunToCompletion and send Status_Report_Completed with no
    ''' request.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)

        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")

        SimInitialize()
        CurrentTime = New SMSupport.Time

        ' Hands over the three shared callbacks used for event injection and for reading and
        ' writing the state fields by name.
        RtsNotifySynchronous(Me, SimSupport.SimPrimitives.NotifyEnum.EInitialize, "a6d5c946-761e-48da-a283-e9adacd44ec3", 0, SimSupport.SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)

        ' The lock is created and held across the reset, so RtsStart_Status_Report, which takes
        ' the same lock, cannot interleave with it.
        RtsCreateSemaphore(RtsBusy)
        RtsLock(RtsBusy)

        RtsCurrent_F_Monitor_Report_Status = RtsF_Monitor_Report_Status_States.RtsF_Monitor_Report_Status_States_NotIn_F_Monitor_Report_Status

        RtsCurrent_MONITORING_REPORT_STATUS = RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States.RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_NotIn_MONITORING_REPORT_STATUS

        RtsCurrent_TVPS_STATUS_AXLE_COUNTER = RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States.RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States_NotIn_TVPS_STATUS_AXLE_COUNTER

        RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS = RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States.RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States_NotIn_TVPS_STATUS_TRACK_CIRCUITS

        RtsCurrent_TDP = RtsF_Monitor_Report_StatusTDP_States.RtsF_Monitor_Report_StatusTDP_States_NotIn_TDP

        RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Only unregisters the instance; the state fields and the semaphore keep their values.
    ''' </summary>
    Public Sub SMGTerminate()
        RtsUnregister(Me)
    End Sub
    ''' <summary>
    ''' Each RtsEnter_ method follows the same steps: record the id in OperatedStates, notify the
    ''' entry, report the path to SimCore, and only then set the region field. The field therefore
    ''' still holds the previous value while the notifications run.
    ''' </summary>
    Private Sub RtsEnter_MONITORING_REPORT_STATUS()


        ' The Contains guard keeps the id in OperatedStates only once, however often the state is
        ' entered in one pass.
        If Not OperatedStates.Contains("564f56a4-2d7a-4c7c-a177-cc5978a94c04|") Then
            OperatedStates &= "564f56a4-2d7a-4c7c-a177-cc5978a94c04|"
        End If


        RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyEnter, "564f56a4-2d7a-4c7c-a177-cc5978a94c04", 0, SimSupport.SimPrimitives.NullString)


        SimCore.EnterState("564f56a4-2d7a-4c7c-a177-cc5978a94c04", "MONITORING_REPORT_STATUS")

        RtsCurrent_F_Monitor_Report_Status = RtsF_Monitor_Report_Status_States.RtsF_Monitor_Report_Status_States_MONITORING_REPORT_STATUS


    End Sub
    Private Sub RtsEnter_WAITING_FOR_REPORT_STATUS()


        If Not OperatedStates.Contains("e3fd44ef-233c-4136-850b-4f5118d67887|") Then
            OperatedStates &= "e3fd44ef-233c-4136-850b-4f5118d67887|"
        End If


        RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyEnter, "e3fd44ef-233c-4136-850b-4f5118d67887", 0, SimSupport.SimPrimitives.NullString)


        SimCore.EnterState("e3fd44ef-233c-4136-850b-4f5118d67887", "MONITORING_REPORT_STATUS::WAITING_FOR_REPORT_STATUS")

        RtsCurrent_MONITORING_REPORT_STATUS = RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States.RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_WAITING_FOR_REPORT_STATUS


    End Sub
    ''' <summary>
    ''' Sets only the parent field; RtsDefault_WAITING_FOR_STATUS_REPORTS enters the three regions
    ''' afterwards.
    ''' </summary>
    Private Sub RtsEnter_WAITING_FOR_STATUS_REPORTS()


        If Not OperatedStates.Contains("aed125fd-9245-4a53-82cf-aaee20f1e830|") Then
            OperatedStates &= "aed125fd-9245-4a53-82cf-aaee20f1e830|"
        End If


        RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyEnter, "aed125fd-9245-4a53-82cf-aaee20f1e830", 0, SimSupport.SimPrimitives.NullString)


        SimCore.EnterState("aed125fd-9245-4a53-82cf-aaee20f1e830", "MONITORING_REPORT_STATUS::WAITING_FOR_STATUS_REPORTS")

        RtsCurrent_MONITORING_REPORT_STATUS = RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States.RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_WAITING_FOR_STATUS_REPORTS


    End Sub
    ''' <summary>
    ''' The only state of region TVPS_STATUS_AXLE_COUNTER; WAITING_1 and WAITING_2 below are the
    ''' matching states of the track-circuit and TDP regions.
    ''' </summary>
    Private Sub RtsEnter_WAITING()


        If Not OperatedStates.Contains("0b53cf4a-16b4-43a8-bbbb-932fdd380d26|") Then
            OperatedStates &= "0b53cf4a-16b4-43a8-bbbb-932fdd380d26|"
        End If


        RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyEnter, "0b53cf4a-16b4-43a8-bbbb-932fdd380d26", 0, SimSupport.SimPrimitives.NullString)


        SimCore.EnterState("0b53cf4a-16b4-43a8-bbbb-932fdd380d26", "MONITORING_REPORT_STATUS::WAITING_FOR_STATUS_REPORTS::TVPS_STATUS_AXLE_COUNTER::WAITING")

        RtsCurrent_TVPS_STATUS_AXLE_COUNTER = RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States.RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States_WAITING


    End Sub
    Private Sub RtsEnter_WAITING_1()


        If Not OperatedStates.Contains("e47fab3e-c831-4d9a-b4a1-48a9c0c274c0|") Then
            OperatedStates &= "e47fab3e-c831-4d9a-b4a1-48a9c0c274c0|"
        End If


        RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyEnter, "e47fab3e-c831-4d9a-b4a1-48a9c0c274c0", 0, SimSupport.SimPrimitives.NullString)


        SimCore.EnterState("e47fab3e-c831-4d9a-b4a1-48a9c0c274c0", "MONITORING_REPORT_STATUS::WAITING_FOR_STATUS_REPORTS::TVPS_STATUS_TRACK_CIRCUITS::WAITING")

        RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS = RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States.RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States_WAITING_1


    End Sub
    Private Sub RtsEnter_WAITING_2()


        If Not OperatedStates.Contains("2756b065-1f85-4025-822a-d363865dd9d5|") Then
            OperatedStates &= "2756b065-1f85-4025-822a-d363865dd9d5|"
        End If


        RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyEnter, "2756b065-1f85-4025-822a-d363865dd9d5", 0, SimSupport.SimPrimitives.NullString)


        SimCore.EnterState("2756b065-1f85-4025-822a-d363865dd9d5", "MONITORING_REPORT_STATUS::WAITING_FOR_STATUS_REPORTS::TDP::WAITING")

        RtsCurrent_TDP = RtsF_Monitor_Report_StatusTDP_States.RtsF_Monitor_Report_StatusTDP_States_WAITING_2


    End Sub
    ''' <summary>
    ''' Each RtsExit_ method acts only if its region currently holds that state, so calling it for
    ''' an inactive state does nothing. It notifies the exit and then leaves child states through
    ''' the matching RtsExitSSOf_ method. The exited state's own field is not changed here; the
    ''' following entry or the parent's exit overwrites it.
    ''' </summary>
    Private Sub RtsExit_MONITORING_REPORT_STATUS()


        If RtsCurrent_F_Monitor_Report_Status = RtsF_Monitor_Report_Status_States.RtsF_Monitor_Report_Status_States_MONITORING_REPORT_STATUS Then
            RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyExit, "564f56a4-2d7a-4c7c-a177-cc5978a94c04", 0, SimSupport.SimPrimitives.NullString)

            Call RtsExitSSOf_MONITORING_REPORT_STATUS()


        End If
    End Sub
    Private Sub RtsExit_WAITING_FOR_REPORT_STATUS()


        If RtsCurrent_MONITORING_REPORT_STATUS = RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States.RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_WAITING_FOR_REPORT_STATUS Then
            RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyExit, "e3fd44ef-233c-4136-850b-4f5118d67887", 0, SimSupport.SimPrimitives.NullString)

            Call RtsExitSSOf_WAITING_FOR_REPORT_STATUS()


        End If
    End Sub
    ''' <summary>
    ''' Leaves the three regions through RtsExitSSOf_WAITING_FOR_STATUS_REPORTS.
    ''' RtsCurrent_MONITORING_REPORT_STATUS keeps WAITING_FOR_STATUS_REPORTS until the caller enters
    ''' the next state.
    ''' </summary>
    Private Sub RtsExit_WAITING_FOR_STATUS_REPORTS()


        If RtsCurrent_MONITORING_REPORT_STATUS = RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States.RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_WAITING_FOR_STATUS_REPORTS Then
            RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyExit, "aed125fd-9245-4a53-82cf-aaee20f1e830", 0, SimSupport.SimPrimitives.NullString)

            Call RtsExitSSOf_WAITING_FOR_STATUS_REPORTS()


        End If
    End Sub
    Private Sub RtsExit_WAITING()


        If RtsCurrent_TVPS_STATUS_AXLE_COUNTER = RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States.RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States_WAITING Then
            RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyExit, "0b53cf4a-16b4-43a8-bbbb-932fdd380d26", 0, SimSupport.SimPrimitives.NullString)

            Call RtsExitSSOf_WAITING()


        End If
    End Sub
    Private Sub RtsExit_WAITING_1()


        If RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS = RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States.RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States_WAITING_1 Then
            RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyExit, "e47fab3e-c831-4d9a-b4a1-48a9c0c274c0", 0, SimSupport.SimPrimitives.NullString)

            Call RtsExitSSOf_WAITING_1()


        End If
    End Sub
    Private Sub RtsExit_WAITING_2()


        If RtsCurrent_TDP = RtsF_Monitor_Report_StatusTDP_States.RtsF_Monitor_Report_StatusTDP_States_WAITING_2 Then
            RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyExit, "2756b065-1f85-4025-822a-d363865dd9d5", 0, SimSupport.SimPrimitives.NullString)

            Call RtsExitSSOf_WAITING_2()


        End If
    End Sub
    ''' <summary>
    ''' Default entry path. Its id is notified as entered and exited at once, because no field holds
    ''' it. The parent is then entered before its child WAITING_FOR_REPORT_STATUS, so both fields
    ''' are set by the time this returns.
    ''' </summary>
    Private Sub RtsDefault_MONITORING_REPORT_STATUS()


        RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyEnter, "c9dde5df-0259-4392-ba1d-b87dee2fd0cc", 0, SimSupport.SimPrimitives.NullString)
        RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyExit, "c9dde5df-0259-4392-ba1d-b87dee2fd0cc", 0, SimSupport.SimPrimitives.NullString)
        Call RtsEnter_MONITORING_REPORT_STATUS()

        RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotify, "397a589d-e427-468a-8c15-a07fde1d6435", 0, SimSupport.SimPrimitives.NullString)
        Call RtsEnter_WAITING_FOR_REPORT_STATUS()


    End Sub
    Private Sub RtsDefault_TVPS_STATUS_AXLE_COUNTER()


        RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyEnter, "9adb998a-0d68-4930-8696-a0248c0566e2", 0, SimSupport.SimPrimitives.NullString)
        RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyExit, "9adb998a-0d68-4930-8696-a0248c0566e2", 0, SimSupport.SimPrimitives.NullString)
        RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotify, "b42b8e8e-2d26-4dc2-a58b-c34955e07d26", 0, SimSupport.SimPrimitives.NullString)
        Call RtsEnter_WAITING()


    End Sub
    ''' <summary>
    ''' Enters the parent first, then the regions in the fixed order axle counter, track circuits,
    ''' TDP. When it returns, all three region fields hold their waiting values, exactly the
    ''' condition RtsRunToCompletion tests next.
    ''' </summary>
    Private Sub RtsDefault_WAITING_FOR_STATUS_REPORTS()


        Call RtsEnter_WAITING_FOR_STATUS_REPORTS()

        Call RtsDefault_TVPS_STATUS_AXLE_COUNTER()

        Call RtsDefault_TVPS_STATUS_TRACK_CIRCUITS()

        Call RtsDefault_TDP()


    End Sub
    Private Sub RtsDefault_TVPS_STATUS_TRACK_CIRCUITS()


        RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyEnter, "bc7a10d1-4514-4066-b0de-ff70bcc77c13", 0, SimSupport.SimPrimitives.NullString)
        RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyExit, "bc7a10d1-4514-4066-b0de-ff70bcc77c13", 0, SimSupport.SimPrimitives.NullString)
        RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotify, "9d1b9671-8527-4746-bba1-8c32d34ae30e", 0, SimSupport.SimPrimitives.NullString)
        Call RtsEnter_WAITING_1()


    End Sub
    Private Sub RtsDefault_TDP()


        RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyEnter, "36c0a0fa-bbc3-49dd-b9fc-3e5a9de0325d", 0, SimSupport.SimPrimitives.NullString)
        RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotifyExit, "36c0a0fa-bbc3-49dd-b9fc-3e5a9de0325d", 0, SimSupport.SimPrimitives.NullString)
        RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotify, "8af416c4-7370-499a-b5d0-cb1b9d25e8a8", 0, SimSupport.SimPrimitives.NullString)
        Call RtsEnter_WAITING_2()


    End Sub
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As F_Monitor_Report_Status)
    End Sub
    ''' <summary>
    ''' Matches Name against the state field names and writes that field's text into Value through
    ''' TypeConverterBase, leaving the converter's result code in RetValue. An unknown name leaves
    ''' Value unchanged and RetValue at 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Monitor_Report_Status)
        Dim xRetVal As Integer = 0

        If Name = "RtsCurrent_F_Monitor_Report_Status" Then
            xRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Monitor_Report_Status, "RtsF_Monitor_Report_Status_States")
        End If
        If Name = "RtsCurrent_MONITORING_REPORT_STATUS" Then
            xRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_MONITORING_REPORT_STATUS, "RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States")
        End If
        If Name = "RtsCurrent_TVPS_STATUS_AXLE_COUNTER" Then
            xRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_TVPS_STATUS_AXLE_COUNTER, "RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States")
        End If
        If Name = "RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS" Then
            xRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS, "RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States")
        End If
        If Name = "RtsCurrent_TDP" Then
            xRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_TDP, "RtsF_Monitor_Report_StatusTDP_States")
        End If
        If Name = "RtsBusy" Then
            xRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If Name = "RtsCurrent_F_Monitor_Report_Status" Then
            xRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Monitor_Report_Status, "RtsF_Monitor_Report_Status_States")
        End If
        If Name = "RtsCurrent_MONITORING_REPORT_STATUS" Then
            xRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_MONITORING_REPORT_STATUS, "RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States")
        End If
        If Name = "RtsCurrent_TVPS_STATUS_AXLE_COUNTER" Then
            xRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_TVPS_STATUS_AXLE_COUNTER, "RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States")
        End If
        If Name = "RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS" Then
            xRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS, "RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States")
        End If
        If Name = "RtsCurrent_TDP" Then
            xRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_TDP, "RtsF_Monitor_Report_StatusTDP_States")
        End If
        If Name = "RtsBusy" Then
            xRetVal = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If

        ' Names starting with $ describe the instance rather than a field; this class id is the
        ' one passed to RtsNotifySynchronous in SMGInitialize.
        If Name = "$ClassID" Then
            Value = "a6d5c946-761e-48da-a283-e9adacd44ec3"
        End If

        ' The same id that SMGInitialize passes to SimSetModelId.
        If Name = "$Model" Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If

        ' The answer is a count followed by pipe-separated names, here 12 and then twelve names,
        ' so a reader can split on the pipe and check the first item against the number of names
        ' that follow.
        If Name = "$AttributeNames" Then
            Value = "12"
            Value &= "|RtsCurrent_F_Monitor_Report_Status"
            Value &= "|RtsCurrent_MONITORING_REPORT_STATUS"
            Value &= "|RtsCurrent_TVPS_STATUS_AXLE_COUNTER"
            Value &= "|RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS"
            Value &= "|RtsCurrent_TDP"
            Value &= "|RtsBusy"
            Value &= "|RtsCurrent_F_Monitor_Report_Status"
            Value &= "|RtsCurrent_MONITORING_REPORT_STATUS"
            Value &= "|RtsCurrent_TVPS_STATUS_AXLE_COUNTER"
            Value &= "|RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS"
            Value &= "|RtsCurrent_TDP"
            Value &= "|RtsBusy"
        End If

        ' Only the field conversions change xRetVal, so the $ names always return 0.
        RetValue = xRetVal

    End Sub
    ''' <summary>
    ''' Parses Value into the named field, which sets a state directly without running any entry or
    ''' exit notification. Unknown names change nothing and return 0.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Monitor_Report_Status)
        Dim xRetVal As Integer = 0

        If Name = "RtsCurrent_F_Monitor_Report_Status" Then
            xRetVal = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_Monitor_Report_Status, Value, "RtsF_Monitor_Report_Status_States", GetType(RtsF_Monitor_Report_Status_States))
        End If
        If Name = "RtsCurrent_MONITORING_REPORT_STATUS" Then
            xRetVal = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_MONITORING_REPORT_STATUS, Value, "RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States", GetType(RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States))
        End If
        If Name = "RtsCurrent_TVPS_STATUS_AXLE_COUNTER" Then
            xRetVal = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_TVPS_STATUS_AXLE_COUNTER, Value, "RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States", GetType(RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States))
        End If
        If Name = "RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS" Then
            xRetVal = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS, Value, "RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States", GetType(RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States))
        End If
        If Name = "RtsCurrent_TDP" Then
            xRetVal = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_TDP, Value, "RtsF_Monitor_Report_StatusTDP_States", GetType(RtsF_Monitor_Report_StatusTDP_States))
        End If
        If Name = "RtsBusy" Then
            xRetVal = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        End If

        RetValue = xRetVal
    End Sub

    ''' <summary>
    ''' Public handler for the Start_Status_Report event, called from the queue's DispatchOne.
    ''' RtsBusy is held for the whole event, so the transition and its completion steps run as one
    ''' unit.
    ''' </summary>
    Public Sub RtsStart_Status_Report()

        Dim xRetVal As Boolean = False

        RtsLock(RtsBusy)

        Call RtsStart_Status_Report_In_F_Monitor_Report_Status(xRetVal)
        ' The dispatch result is overwritten with True, so the completion loop runs at least once
        ' even when the state did not accept the event. If the event arrives before the default
        ' entry, the dispatch returns False, the loop performs the default entry, and the event
        ' itself is lost.
        xRetVal = True
        ' Stops on the first call that takes no transition; a normal cycle needs two calls, and
        ' the first one sends Status_Report_Completed.
        While xRetVal
            Call RtsRunToCompletion(xRetVal)
        End While


        RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Routes the event from the top level: it is accepted only while MONITORING_REPORT_STATUS is
    ''' active and is then passed to that state's handler.
    ''' </summary>
    Private Sub RtsStart_Status_Report_In_F_Monitor_Report_Status(ByRef RetValue As Boolean)


        If (RtsCurrent_F_Monitor_Report_Status = RtsF_Monitor_Report_Status_States.RtsF_Monitor_Report_Status_States_MONITORING_REPORT_STATUS) Then
            Call RtsStart_Status_Report_In_MONITORING_REPORT_STATUS(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub
    ''' <summary>
    ''' The transition exists only from WAITING_FOR_REPORT_STATUS. Leaving it and running the
    ''' default entry of WAITING_FOR_STATUS_REPORTS puts all three regions into their waiting
    ''' states.
    ''' </summary>
    Private Sub RtsStart_Status_Report_In_MONITORING_REPORT_STATUS(ByRef RetValue As Boolean)


        If (RtsCurrent_MONITORING_REPORT_STATUS = RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States.RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_WAITING_FOR_REPORT_STATUS) Then
            Call RtsExit_WAITING_FOR_REPORT_STATUS()
            RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ENotify, "ca621f95-8bd5-436a-8681-5b05f2b8baa9", 0, SimSupport.SimPrimitives.NullString)

            Call RtsDefault_WAITING_FOR_STATUS_REPORTS()
            RetValue = True
            Exit Sub
        End If

        RetValue = False
    End Sub
    ''' <summary>
    ''' Exits whichever child is active, then marks the child region NotIn. A child already NotIn
    ''' matches no case, and only the reset happens.
    ''' </summary>
    Private Sub RtsExitSSOf_MONITORING_REPORT_STATUS()


        If Not OperatedStates.Contains("564f56a4-2d7a-4c7c-a177-cc5978a94c04|") Then
            OperatedStates &= "564f56a4-2d7a-4c7c-a177-cc5978a94c04|"
        End If


        Select Case RtsCurrent_MONITORING_REPORT_STATUS
            Case RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States.RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_WAITING_FOR_REPORT_STATUS
                Call RtsExit_WAITING_FOR_REPORT_STATUS()

            Case RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States.RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_WAITING_FOR_STATUS_REPORTS
                Call RtsExit_WAITING_FOR_STATUS_REPORTS()

        End Select

        RtsCurrent_MONITORING_REPORT_STATUS = RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States.RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_NotIn_MONITORING_REPORT_STATUS

    End Sub
    ''' <summary>
    ''' A leaf state has no children, so its exit only records its id in OperatedStates; the two
    ''' RtsExitSSOf_ methods for the region states below do the same.
    ''' </summary>
    Private Sub RtsExitSSOf_WAITING_FOR_REPORT_STATUS()


        If Not OperatedStates.Contains("e3fd44ef-233c-4136-850b-4f5118d67887|") Then
            OperatedStates &= "e3fd44ef-233c-4136-850b-4f5118d67887|"
        End If

    End Sub
    ''' <summary>
    ''' Leaves the regions in the order they were entered and resets each to NotIn, even one that
    ''' was not in its waiting state. This reset is what stops the completion test in
    ''' RtsRunToCompletion from matching again.
    ''' </summary>
    Private Sub RtsExitSSOf_WAITING_FOR_STATUS_REPORTS()


        If Not OperatedStates.Contains("aed125fd-9245-4a53-82cf-aaee20f1e830|") Then
            OperatedStates &= "aed125fd-9245-4a53-82cf-aaee20f1e830|"
        End If


        Select Case RtsCurrent_TVPS_STATUS_AXLE_COUNTER
            Case RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States.RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States_WAITING
                Call RtsExit_WAITING()

        End Select

        RtsCurrent_TVPS_STATUS_AXLE_COUNTER = RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States.RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States_NotIn_TVPS_STATUS_AXLE_COUNTER

        Select Case RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS
            Case RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States.RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States_WAITING_1
                Call RtsExit_WAITING_1()

        End Select

        RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS = RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States.RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States_NotIn_TVPS_STATUS_TRACK_CIRCUITS

        Select Case RtsCurrent_TDP
            Case RtsF_Monitor_Report_StatusTDP_States.RtsF_Monitor_Report_StatusTDP_States_WAITING_2
                Call RtsExit_WAITING_2()

        End Select

        RtsCurrent_TDP = RtsF_Monitor_Report_StatusTDP_States.RtsF_Monitor_Report_StatusTDP_States_NotIn_TDP

    End Sub
    Private Sub RtsExitSSOf_WAITING()


        If Not OperatedStates.Contains("0b53cf4a-16b4-43a8-bbbb-932fdd380d26|") Then
            OperatedStates &= "0b53cf4a-16b4-43a8-bbbb-932fdd380d26|"
        End If

    End Sub
    Private Sub RtsExitSSOf_WAITING_1()


        If Not OperatedStates.Contains("e47fab3e-c831-4d9a-b4a1-48a9c0c274c0|") Then
            OperatedStates &= "e47fab3e-c831-4d9a-b4a1-48a9c0c274c0|"
        End If

    End Sub
    Private Sub RtsExitSSOf_WAITING_2()


        If Not OperatedStates.Contains("2756b065-1f85-4025-822a-d363865dd9d5|") Then
            OperatedStates &= "2756b065-1f85-4025-822a-d363865dd9d5|"
        End If

    End Sub
    ''' <summary>
    ''' Stores the new time and always returns a TTL of 10000, whatever the time passed or the
    ''' current state.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        Dim MsSinceLastTick As SMSupport.Duration = 10000
        CurrentTime = NewCurrentTime
        TTL = MsSinceLastTick
    End Sub
    ''' <summary>
    ''' One scheduler step, and its order matters. The one-time default entry runs before the queue
    ''' is drained, because a Start_Status_Report dispatched while the top state is still NotIn is
    ''' not accepted. The CurrentTime parameter hides the field of the same name; SMStep copies it
    ''' into the field.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)

        If Not SMStarted Then
            Dim RetVal As Boolean = True
            ' The first call performs the default entry and the second finds nothing to do, which
            ' ends the loop.
            While (RetVal)
                Call RtsRunToCompletion(RetVal)
            End While
            SMStarted = True
        End If
        ' Queued messages reach RtsStart_Status_Report through
        ' F_Monitor_Report_StatusSMQueue.DispatchOne.
        GetQueue.DispatchAllExisting(Me)

        SMStep(CurrentTime, TTL)
        RunChangeEvents()

    End Sub
    ''' <summary>
    ''' Starts a fresh change-event pass. Emptying OperatedStates makes every state count as not yet
    ''' operated, then one run-to-completion step runs with change events flagged active. Unlike the
    ''' other callers, it calls RtsRunToCompletion once rather than in a loop.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim xRetVal As Boolean = False

        OperatedStates = ""

        Call RtsRunToCompletion(xRetVal, True)

        ' Repeats while at least one input port returns True from Decrement; each round masks the
        ' ports and then unmasks them.
        While DecrementInPorts()
            MaskInPorts(True)
            MaskInPorts(False)
        End While



    End Sub
    ''' <summary>
    ''' Returns True only when change events are active, the expression is true and ThisState is not
    ''' yet in OperatedStates. Example: with OperatedStates holding "A|", ThisState "A" gives False
    ''' whatever the expression, while ThisState "B" with a true expression gives True.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean

        SenseTrigger = False

        If ChangeEventActive AndAlso Not OperatedStates.Contains(ThisState & "|") Then
            If ExprValue Then
                SenseTrigger = True
            End If
        End If

    End Function
    ''' <summary>
    ''' Rising-edge test: ExprValue True with LastExprValue False gives True; True/True, False/True
    ''' and False/False all give False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean

        EvalTrigger = False
        If ExprValue And Not LastExprValue Then
            EvalTrigger = True
        End If

    End Function
    ''' <summary>
    ''' VB's Or does not short-circuit, so all three ports are decremented on every call, even after
    ''' one returns True; the result is True if any of them did.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        Dim Found As Boolean = False
        Return Found Or Me.p2in.Decrement() Or Me.p51in.Decrement() Or Me.p52in.Decrement()

    End Function
    ''' <summary>
    ''' Applies the same mask value to all three input ports.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)

        Me.p2in.Mask(What)
        Me.p51in.Mask(What)
        Me.p52in.Mask(What)

    End Sub
    ''' <summary>
    ''' Overridable, so a subclass can supply another queue; SMQueueStep drains whatever this
    ''' returns.
    ''' </summary>
    Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMQueued.GetQueue
        GetQueue = TheQueue
    End Function

    Public Class [TypeConverter]
        Inherits SMSupport.TypeConverterBase

    End Class

    ''' <summary>
    ''' In each state enum below the waiting state has value 0, which is also the default of an
    ''' Integer-backed field; the NotIn values are the ones SMGInitialize assigns.
    ''' </summary>
    Public Enum RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States As Integer
        RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_WAITING_FOR_REPORT_STATUS = 0
        RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_WAITING_FOR_STATUS_REPORTS = 1
        RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_NotIn_MONITORING_REPORT_STATUS = 2
    End Enum

    Public Enum RtsF_Monitor_Report_StatusTDP_States As Integer
        RtsF_Monitor_Report_StatusTDP_States_WAITING_2 = 0
        RtsF_Monitor_Report_StatusTDP_States_NotIn_TDP = 1
    End Enum

    Public Enum RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States As Integer
        RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States_WAITING = 0
        RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States_NotIn_TVPS_STATUS_AXLE_COUNTER = 1
    End Enum

    Public Enum RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States As Integer
        RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States_WAITING_1 = 0
        RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States_NotIn_TVPS_STATUS_TRACK_CIRCUITS = 1
    End Enum

    ''' <summary>
    ''' Top level: the machine is either inside MONITORING_REPORT_STATUS or has not yet made its
    ''' default entry.
    ''' </summary>
    Public Enum RtsF_Monitor_Report_Status_States As Integer
        RtsF_Monitor_Report_Status_States_MONITORING_REPORT_STATUS = 0
        RtsF_Monitor_Report_Status_States_NotIn_F_Monitor_Report_Status = 1
    End Enum

End Class
End Namespace
