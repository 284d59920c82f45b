' Simulates a hierarchical state machine that answers each Start_Status_Report message with a
' Status_Report_Completed event on p3inout. Queued messages are drained by SMQueueStep through the
' nested queue class, which calls RtsStart_Status_Report. That call moves the machine from
' WAITING_FOR_REPORT_STATUS into WAITING_FOR_STATUS_REPORTS, whose three parallel regions (axle
' counter, track circuits, TDP) each start in their waiting state. RtsRunToCompletion then sees
' all three regions waiting, exits them, sends the completion event and returns to
' WAITING_FOR_REPORT_STATUS, all inside the same call. The five RtsCurrent_ fields hold the active
' state of each level, and OperatedStates records which states were touched in the current step.
' Every entry, exit and transition is reported through RtsNotify and SimCore.EnterState.
Imports SimSupport
Imports SimSupport.SimPrimitives
Imports SMSupport
Imports SySimFWK
Namespace Simulation_Package
<System.ComponentModel.ToolboxItem(False)> _
Public Class F_Monitor_Report_Status
    Inherits SMSupport.SMQueued
    ''' <summary>
    ''' Active state of the outermost level; NotIn means the initial default transition has not yet
    ''' run. The four fields below hold the active state of MONITORING_REPORT_STATUS and of the
    ''' three parallel regions inside WAITING_FOR_STATUS_REPORTS; after SMGInitialize, each region
    ''' field is NotIn whenever WAITING_FOR_STATUS_REPORTS is not active.
    ''' </summary>
    Private RtsCurrent_F_Monitor_Report_Status As RtsF_Monitor_Report_Status_States
    Private RtsCurrent_MONITORING_REPORT_STATUS As RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States
    Private RtsCurrent_TVPS_STATUS_AXLE_COUNTER As RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States
    Private RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS As RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States
    Private RtsCurrent_TDP As RtsF_Monitor_Report_StatusTDP_States
    ''' <summary>
    ''' Semaphore created in SMGInitialize and taken with RtsLock and released with RtsUnlock around
    ''' initialization and around each Start_Status_Report handled by RtsStart_Status_Report.
    ''' </summary>
    Private RtsBusy As SMSupport.RtsSemaphore
    Private Const TickDivider As Single = 0.05!
    Private CurrentTime As SMSupport.Time
    ''' <summary>
    ''' Pipe-terminated list of state identifiers entered or exited since RunChangeEvents last
    ''' cleared it; the trailing pipe is part of every lookup key used by SenseTrigger and the Enter
    ''' and ExitSSOf methods.
    ''' </summary>
    Dim OperatedStates As String = ""
    ''' <summary>
    ''' Set once the first SMQueueStep has run the initial completion passes that place the machine
    ''' in its default states.
    ''' </summary>
    Dim SMStarted As Boolean
    ''' <summary>
    ''' Sender of the message being dispatched, stored by DispatchOne before the handler runs; it is
    ''' updated for every message, including IDs the queue ignores.
    ''' </summary>
    Protected Sender As Object
    ''' <summary>
    ''' Simulation core that receives the qualified name of each state as it is entered, such as
    ''' MONITORING_REPORT_STATUS::WAITING_FOR_STATUS_REPORTS.
    ''' </summary>
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    ''' <summary>
    ''' Port on which Status_Report_Completed is sent when the three waiting regions are joined.
    ''' </summary>
    Protected p3inout As SySimFWK.OInputOutputPort(Of F_SCI_Specific)
    ''' <summary>
    ''' In this class the three input ports are used only by DecrementInPorts and MaskInPorts, which
    ''' RunChangeEvents calls.
    ''' </summary>
    Protected p52in As SySimFWK.OInputPort(Of SCI_TDS_TDP)
    Protected p51in As SySimFWK.OInputPort(Of SCI_TDS_Track_Circuits)
    Protected p2in As SySimFWK.OInputPort(Of SCI_TDS_Report_TVPS)
    ''' <summary>
    ''' Performs at most one completion (untriggered) transition and reports through RetValue
    ''' whether it did, so callers loop until it returns False; the first enabled branch wins.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        Dim NextState As String = Nothing

        ' Join: fires when the axle-counter, track-circuit and TDP regions are all in their
        ' waiting states, which is true right after RtsDefault_WAITING_FOR_STATUS_REPORTS, so a
        ' Start_Status_Report completes inside the loop of RtsStart_Status_Report. Enum fields
        ' default to 0, which is each region's waiting value, so this branch would also match if
        ' it ran before SMGInitialize set the regions to NotIn.
        If RtsCurrent_TDP = RtsF_Monitor_Report_StatusTDP_States.RtsF_Monitor_Report_StatusTDP_States_WAITING_2 And RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS = RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States.RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States_WAITING_1 And RtsCurrent_TVPS_STATUS_AXLE_COUNTER = RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States.RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States_WAITING Then
            NextState = "2756b065-1f85-4025-822a-d363865dd9d5"
            ' Exiting the composite also exits the three regions and sets them to NotIn; without
            ' that reset this condition would stay true and the caller's loop would keep sending
            ' the completion event.
            RtsExit_WAITING_FOR_STATUS_REPORTS()
            RtsNotify(Me, NotifyEnum.Transition, "791268c2-4a6b-44e7-934b-d61889e30cd2", 0, NullString)
            RtsNotify(Me, NotifyEnum.Transition, "cd54d482-e0f5-4fb4-8bf4-2cced24c58c6", 0, NullString)
            RtsNotify(Me, NotifyEnum.Transition, "3a6f074c-e09f-41e6-bf72-51fca467347a", 0, NullString)
            RtsNotify(Me, NotifyEnum.Transition, "0a651756-9ed2-4ac5-ae75-8cc4aa9664a5", 0, NullString)
            ' Sent after the regions are exited and before WAITING_FOR_REPORT_STATUS is entered,
            ' so during the send RtsCurrent_MONITORING_REPORT_STATUS still holds
            ' WAITING_FOR_STATUS_REPORTS.
            p3inout.SendEvent(New Status_Report_Completed)
            RtsEnter_WAITING_FOR_REPORT_STATUS()
            RetValue = True
            Exit Sub
        End If

        ' Initial default transition, taken on the first pass after SMGInitialize: it enters
        ' MONITORING_REPORT_STATUS and then WAITING_FOR_REPORT_STATUS. On the next pass neither
        ' branch matches, so the caller's loop stops after two iterations.
        If RtsCurrent_F_Monitor_Report_Status = RtsF_Monitor_Report_Status_States.RtsF_Monitor_Report_Status_States_NotIn_F_Monitor_Report_Status Then
            NextState = "91dc4d27-514f-4d54-b132-c82e52c10dee"
            RtsNotify(Me, NotifyEnum.Entry, "91dc4d27-514f-4d54-b132-c82e52c10dee", 0, NullString)
            RtsNotify(Me, NotifyEnum.Exit, "91dc4d27-514f-4d54-b132-c82e52c10dee", 0, NullString)
            RtsNotify(Me, NotifyEnum.Transition, "988a3334-daa7-4869-bec2-3d4e34d02faa", 0, NullString)
            RtsDefault_MONITORING_REPORT_STATUS()
            RetValue = True
            Exit Sub
        End If

        ' No completion transition is enabled; this False ends the callers' Do While loops.
        RetValue = False
    End Sub
    ''' <summary>
    ''' Resets the model and puts every level in its NotIn state. It must run before SMQueueStep,
    ''' because zero-initialized enum fields would otherwise read as active waiting states and
    ''' trigger the join. The state fields are written while RtsBusy is held.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimInitialize()

        CurrentTime = Nothing

        ' Registers this instance with the notification layer together with the three shared
        ' callbacks used to inject events and to read or write attributes by name.
        RtsNotifySynchronous(Me, NotifyEnum.Register, "a6d5c946-761e-48da-a283-e9adacd44ec3", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
        Call RtsBase.RtsCreateSemaphore(RtsBusy)
        Call RtsBase.RtsLock(RtsBusy)
        RtsCurrent_F_Monitor_Report_Status = RtsF_Monitor_Report_Status_States.RtsF_Monitor_Report_Status_States_NotIn_F_Monitor_Report_Status
        RtsCurrent_MONITORING_REPORT_STATUS = RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States.RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_NotIn_MONITORING_REPORT_STATUS
        RtsCurrent_TVPS_STATUS_AXLE_COUNTER = RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States.RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States_NotIn_TVPS_STATUS_AXLE_COUNTER
        RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS = RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States.RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States_NotIn_TVPS_STATUS_TRACK_CIRCUITS
        RtsCurrent_TDP = RtsF_Monitor_Report_StatusTDP_States.RtsF_Monitor_Report_StatusTDP_States_NotIn_TDP
        Call RtsBase.RtsUnlock(RtsBusy)
    End Sub
    ''' <summary>
    ''' Removes the registration made in SMGInitialize; the state fields keep their current values.
    ''' </summary>
    Public Sub SMGTerminate()

        RtsUnregister(Me)
    End Sub

    ''' <summary>
    ''' Each RtsEnter_ method follows the same order: record the state once in OperatedStates,
    ''' notify entry, report the qualified state name to SimCore, and only then set the owning
    ''' level's current-state field.
    ''' </summary>
    Private Sub RtsEnter_MONITORING_REPORT_STATUS()
        ' The Contains check keeps each identifier at most once per step, however often the state
        ' is entered or exited.
        If Not OperatedStates.Contains("564f56a4-2d7a-4c7c-a177-cc5978a94c04|") Then OperatedStates += "564f56a4-2d7a-4c7c-a177-cc5978a94c04|"
        RtsNotify(Me, NotifyEnum.Entry, "564f56a4-2d7a-4c7c-a177-cc5978a94c04", 0, NullString)
        SimCore.EnterState("564f56a4-2d7a-4c7c-a177-cc5978a94c04", "MONITORING_REPORT_STATUS")
        RtsCurrent_F_Monitor_Report_Status = RtsF_Monitor_Report_Status_States.RtsF_Monitor_Report_Status_States_MONITORING_REPORT_STATUS
    End Sub

    Private Sub RtsEnter_WAITING_FOR_REPORT_STATUS()
        If Not OperatedStates.Contains("e3fd44ef-233c-4136-850b-4f5118d67887|") Then OperatedStates += "e3fd44ef-233c-4136-850b-4f5118d67887|"
        RtsNotify(Me, NotifyEnum.Entry, "e3fd44ef-233c-4136-850b-4f5118d67887", 0, NullString)
        SimCore.EnterState("e3fd44ef-233c-4136-850b-4f5118d67887", "MONITORING_REPORT_STATUS::WAITING_FOR_REPORT_STATUS")
        RtsCurrent_MONITORING_REPORT_STATUS = RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States.RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_WAITING_FOR_REPORT_STATUS
    End Sub

    Private Sub RtsEnter_WAITING_FOR_STATUS_REPORTS()
        If Not OperatedStates.Contains("aed125fd-9245-4a53-82cf-aaee20f1e830|") Then OperatedStates += "aed125fd-9245-4a53-82cf-aaee20f1e830|"
        RtsNotify(Me, NotifyEnum.Entry, "aed125fd-9245-4a53-82cf-aaee20f1e830", 0, NullString)
        SimCore.EnterState("aed125fd-9245-4a53-82cf-aaee20f1e830", "MONITORING_REPORT_STATUS::WAITING_FOR_STATUS_REPORTS")
        RtsCurrent_MONITORING_REPORT_STATUS = RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States.RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_WAITING_FOR_STATUS_REPORTS
    End Sub

    Private Sub RtsEnter_WAITING()
        If Not OperatedStates.Contains("0b53cf4a-16b4-43a8-bbbb-932fdd380d26|") Then OperatedStates += "0b53cf4a-16b4-43a8-bbbb-932fdd380d26|"
        RtsNotify(Me, NotifyEnum.Entry, "0b53cf4a-16b4-43a8-bbbb-932fdd380d26", 0, NullString)
        SimCore.EnterState("0b53cf4a-16b4-43a8-bbbb-932fdd380d26", "MONITORING_REPORT_STATUS::WAITING_FOR_STATUS_REPORTS::TVPS_STATUS_AXLE_COUNTER::WAITING")
        RtsCurrent_TVPS_STATUS_AXLE_COUNTER = RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States.RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States_WAITING
    End Sub

    Private Sub RtsEnter_WAITING_1()
        If Not OperatedStates.Contains("e47fab3e-c831-4d9a-b4a1-48a9c0c274c0|") Then OperatedStates += "e47fab3e-c831-4d9a-b4a1-48a9c0c274c0|"
        RtsNotify(Me, NotifyEnum.Entry, "e47fab3e-c831-4d9a-b4a1-48a9c0c274c0", 0, NullString)
        SimCore.EnterState("e47fab3e-c831-4d9a-b4a1-48a9c0c274c0", "MONITORING_REPORT_STATUS::WAITING_FOR_STATUS_REPORTS::TVPS_STATUS_TRACK_CIRCUITS::WAITING")
        RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS = RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States.RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States_WAITING_1
    End Sub

    Private Sub RtsEnter_WAITING_2()
        If Not OperatedStates.Contains("2756b065-1f85-4025-822a-d363865dd9d5|") Then OperatedStates += "2756b065-1f85-4025-822a-d363865dd9d5|"
        RtsNotify(Me, NotifyEnum.Entry, "2756b065-1f85-4025-822a-d363865dd9d5", 0, NullString)
        SimCore.EnterState("2756b065-1f85-4025-822a-d363865dd9d5", "MONITORING_REPORT_STATUS::WAITING_FOR_STATUS_REPORTS::TDP::WAITING")
        RtsCurrent_TDP = RtsF_Monitor_Report_StatusTDP_States.RtsF_Monitor_Report_StatusTDP_States_WAITING_2
    End Sub

    ''' <summary>
    ''' Each RtsExit_ method acts only if its state is active in the owning field, so calling it for
    ''' an inactive state does nothing; it notifies exit and then delegates to the matching
    ''' RtsExitSSOf_ method to leave substates.
    ''' </summary>
    Private Sub RtsExit_MONITORING_REPORT_STATUS()
        If RtsCurrent_F_Monitor_Report_Status = RtsF_Monitor_Report_Status_States.RtsF_Monitor_Report_Status_States_MONITORING_REPORT_STATUS Then
            RtsNotify(Me, NotifyEnum.Exit, "564f56a4-2d7a-4c7c-a177-cc5978a94c04", 0, NullString)
            RtsExitSSOf_MONITORING_REPORT_STATUS()
            Exit Sub
        End If
        Exit Sub
    End Sub

    Private Sub RtsExit_WAITING_FOR_REPORT_STATUS()
        If RtsCurrent_MONITORING_REPORT_STATUS = RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States.RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_WAITING_FOR_REPORT_STATUS Then
            RtsNotify(Me, NotifyEnum.Exit, "e3fd44ef-233c-4136-850b-4f5118d67887", 0, NullString)
            RtsExitSSOf_WAITING_FOR_REPORT_STATUS()
            Exit Sub
        End If
        Exit Sub
    End Sub

    Private Sub RtsExit_WAITING_FOR_STATUS_REPORTS()
        If RtsCurrent_MONITORING_REPORT_STATUS = RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States.RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_WAITING_FOR_STATUS_REPORTS Then
            RtsNotify(Me, NotifyEnum.Exit, "aed125fd-9245-4a53-82cf-aaee20f1e830", 0, NullString)
            RtsExitSSOf_WAITING_FOR_STATUS_REPORTS()
            Exit Sub
        End If
        Exit Sub
    End Sub

    Private Sub RtsExit_WAITING()
        If RtsCurrent_TVPS_STATUS_AXLE_COUNTER = RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States.RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States_WAITING Then
            RtsNotify(Me, NotifyEnum.Exit, "0b53cf4a-16b4-43a8-bbbb-932fdd380d26", 0, NullString)
            RtsExitSSOf_WAITING()
            Exit Sub
        End If
        Exit Sub
    End Sub

    Private Sub RtsExit_WAITING_1()
        If RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS = RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States.RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States_WAITING_1 Then
            RtsNotify(Me, NotifyEnum.Exit, "e47fab3e-c831-4d9a-b4a1-48a9c0c274c0", 0, NullString)
            RtsExitSSOf_WAITING_1()
            Exit Sub
        End If
        Exit Sub
    End Sub

    Private Sub RtsExit_WAITING_2()
        If RtsCurrent_TDP = RtsF_Monitor_Report_StatusTDP_States.RtsF_Monitor_Report_StatusTDP_States_WAITING_2 Then
            RtsNotify(Me, NotifyEnum.Exit, "2756b065-1f85-4025-822a-d363865dd9d5", 0, NullString)
            RtsExitSSOf_WAITING_2()
            Exit Sub
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Default entry of the outer level: notifies the initial pseudostate, enters
    ''' MONITORING_REPORT_STATUS and then its default child WAITING_FOR_REPORT_STATUS, so the parent
    ''' field is set before the child's.
    ''' </summary>
    Private Sub RtsDefault_MONITORING_REPORT_STATUS()
        RtsNotify(Me, NotifyEnum.Entry, "c9dde5df-0259-4392-ba1d-b87dee2fd0cc", 0, NullString)
        RtsNotify(Me, NotifyEnum.Exit, "c9dde5df-0259-4392-ba1d-b87dee2fd0cc", 0, NullString)
        RtsEnter_MONITORING_REPORT_STATUS()
        RtsNotify(Me, NotifyEnum.Transition, "397a589d-e427-468a-8c15-a07fde1d6435", 0, NullString)
        RtsEnter_WAITING_FOR_REPORT_STATUS()
    End Sub

    ''' <summary>
    ''' Each region default notifies entry and exit of the region's initial pseudostate, then the
    ''' default transition, and finally enters the region's single waiting state.
    ''' </summary>
    Private Sub RtsDefault_TVPS_STATUS_AXLE_COUNTER()
        RtsNotify(Me, NotifyEnum.Entry, "9adb998a-0d68-4930-8696-a0248c0566e2", 0, NullString)
        RtsNotify(Me, NotifyEnum.Exit, "9adb998a-0d68-4930-8696-a0248c0566e2", 0, NullString)
        RtsNotify(Me, NotifyEnum.Transition, "b42b8e8e-2d26-4dc2-a58b-c34955e07d26", 0, NullString)
        RtsEnter_WAITING()
    End Sub

    ''' <summary>
    ''' Enters the composite before its parallel regions, then defaults each region in the fixed
    ''' order axle counter, track circuits, TDP; that order is also the order of the entry
    ''' notifications and SimCore.EnterState calls.
    ''' </summary>
    Private Sub RtsDefault_WAITING_FOR_STATUS_REPORTS()
        RtsEnter_WAITING_FOR_STATUS_REPORTS()
        RtsDefault_TVPS_STATUS_AXLE_COUNTER()
        RtsDefault_TVPS_STATUS_TRACK_CIRCUITS()
        RtsDefault_TDP()
    End Sub

    Private Sub RtsDefault_TVPS_STATUS_TRACK_CIRCUITS()
        RtsNotify(Me, NotifyEnum.Entry, "bc7a10d1-4514-4066-b0de-ff70bcc77c13", 0, NullString)
        RtsNotify(Me, NotifyEnum.Exit, "bc7a10d1-4514-4066-b0de-ff70bcc77c13", 0, NullString)
        RtsNotify(Me, NotifyEnum.Transition, "9d1b9671-8527-4746-bba1-8c32d34ae30e", 0, NullString)
        RtsEnter_WAITING_1()
    End Sub

    Private Sub RtsDefault_TDP()
        RtsNotify(Me, NotifyEnum.Entry, "36c0a0fa-bbc3-49dd-b9fc-3e5a9de0325d", 0, NullString)
        RtsNotify(Me, NotifyEnum.Exit, "36c0a0fa-bbc3-49dd-b9fc-3e5a9de0325d", 0, NullString)
        RtsNotify(Me, NotifyEnum.Transition, "8af416c4-7370-499a-b5d0-cb1b9d25e8a8", 0, NullString)
        RtsEnter_WAITING_2()
    End Sub

    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef [TheEvent] As String, ByRef Params As SimStringArray, ByRef pInstance As F_Monitor_Report_Status)
    End Sub

    ''' <summary>
    ''' Reads an attribute by name into Value as text through TypeConverter; RetValue stays 0 for
    ''' names that match none of the blocks.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Monitor_Report_Status)
        RetValue = 0

        If Name = "RtsCurrent_F_Monitor_Report_Status" Then
            RetValue = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_F_Monitor_Report_Status, "RtsF_Monitor_Report_Status_States")
        End If

        If Name = "RtsCurrent_MONITORING_REPORT_STATUS" Then
            RetValue = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_MONITORING_REPORT_STATUS, "RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States")
        End If

        If Name = "RtsCurrent_TVPS_STATUS_AXLE_COUNTER" Then
            RetValue = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_TVPS_STATUS_AXLE_COUNTER, "RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States")
        End If

        If Name = "RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS" Then
            RetValue = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS, "RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States")
        End If

        If Name = "RtsCurrent_TDP" Then
            RetValue = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_TDP, "RtsF_Monitor_Report_StatusTDP_States")
        End If

        If Name = "RtsBusy" Then
            RetValue = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If

        ' These blocks repeat the six checks above, so a matching name is converted a second time
        ' and RetValue comes from this later conversion.
        If Name = "RtsCurrent_F_Monitor_Report_Status" Then
            RetValue = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_F_Monitor_Report_Status, "RtsF_Monitor_Report_Status_States")
        End If

        If Name = "RtsCurrent_MONITORING_REPORT_STATUS" Then
            RetValue = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_MONITORING_REPORT_STATUS, "RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States")
        End If

        If Name = "RtsCurrent_TVPS_STATUS_AXLE_COUNTER" Then
            RetValue = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_TVPS_STATUS_AXLE_COUNTER, "RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States")
        End If

        If Name = "RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS" Then
            RetValue = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS, "RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States")
        End If

        If Name = "RtsCurrent_TDP" Then
            RetValue = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_TDP, "RtsF_Monitor_Report_StatusTDP_States")
        End If

        If Name = "RtsBusy" Then
            RetValue = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If

        ' The $ClassID and $Model keys return the identifiers used at registration and in
        ' SimSetModelId, and leave RetValue at 0.
        If Name = "$ClassID" Then
            Value = "a6d5c946-761e-48da-a283-e9adacd44ec3"
        End If

        If Name = "$Model" Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If

        ' Returns the count followed by pipe-prefixed names. The count 12 equals the number of
        ' names appended, with each of the six attributes appearing twice; the text starts
        ' "12|RtsCurrent_F_Monitor_Report_Status|".
        If Name = "$AttributeNames" Then
            Value = "12"
            Value += "|RtsCurrent_F_Monitor_Report_Status"
            Value += "|RtsCurrent_MONITORING_REPORT_STATUS"
            Value += "|RtsCurrent_TVPS_STATUS_AXLE_COUNTER"
            Value += "|RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS"
            Value += "|RtsCurrent_TDP"
            Value += "|RtsBusy"
            Value += "|RtsCurrent_F_Monitor_Report_Status"
            Value += "|RtsCurrent_MONITORING_REPORT_STATUS"
            Value += "|RtsCurrent_TVPS_STATUS_AXLE_COUNTER"
            Value += "|RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS"
            Value += "|RtsCurrent_TDP"
            Value += "|RtsBusy"
        End If
    End Sub

    ''' <summary>
    ''' Writes an attribute from its text form straight into the field. It runs no entry or exit
    ''' actions, sends no notifications and leaves OperatedStates alone, so a state set this way is
    ''' not reported to SimCore. Unknown names leave RetValue at 0.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Monitor_Report_Status)
        RetValue = 0

        If Name = "RtsCurrent_F_Monitor_Report_Status" Then
            RetValue = TypeConverter.ConvertFromString(pInstance.RtsCurrent_F_Monitor_Report_Status, Value, "RtsF_Monitor_Report_Status_States", GetType(F_Monitor_Report_Status.RtsF_Monitor_Report_Status_States))
        End If

        If Name = "RtsCurrent_MONITORING_REPORT_STATUS" Then
            RetValue = TypeConverter.ConvertFromString(pInstance.RtsCurrent_MONITORING_REPORT_STATUS, Value, "RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States", GetType(F_Monitor_Report_Status.RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States))
        End If

        If Name = "RtsCurrent_TVPS_STATUS_AXLE_COUNTER" Then
            RetValue = TypeConverter.ConvertFromString(pInstance.RtsCurrent_TVPS_STATUS_AXLE_COUNTER, Value, "RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States", GetType(F_Monitor_Report_Status.RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States))
        End If

        If Name = "RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS" Then
            RetValue = TypeConverter.ConvertFromString(pInstance.RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS, Value, "RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States", GetType(F_Monitor_Report_Status.RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States))
        End If

        If Name = "RtsCurrent_TDP" Then
            RetValue = TypeConverter.ConvertFromString(pInstance.RtsCurrent_TDP, Value, "RtsF_Monitor_Report_StatusTDP_States", GetType(F_Monitor_Report_Status.RtsF_Monitor_Report_StatusTDP_States))
        End If

        If Name = "RtsBusy" Then
            RetValue = TypeConverter.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        End If
    End Sub

    ''' <summary>
    ''' Handles a Start_Status_Report event under RtsBusy by trying the triggered transition, then
    ''' running completion transitions until none remains. Example: from WAITING_FOR_REPORT_STATUS
    ''' the trigger enters the three waiting regions. The first completion pass joins them, sends
    ''' Status_Report_Completed and re-enters WAITING_FOR_REPORT_STATUS, and the second pass returns
    ''' False.
    ''' </summary>
    Public Sub RtsStart_Status_Report()
        Dim RetValue As Boolean = False
        Call RtsBase.RtsLock(RtsBusy)
        RtsStart_Status_Report_In_F_Monitor_Report_Status(RetValue)
        ' Overrides the trigger's result so at least one completion pass runs even when the event
        ' was not consumed, such as a call made while the outer level is still NotIn.
        RetValue = True

        Do While RetValue
            RtsRunToCompletion(RetValue)
        Loop

        Call RtsBase.RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Passes the event down only when the outer level is MONITORING_REPORT_STATUS; otherwise it is
    ''' dropped with RetValue False.
    ''' </summary>
    Private Sub RtsStart_Status_Report_In_F_Monitor_Report_Status(ByRef RetValue As Boolean)
        If RtsCurrent_F_Monitor_Report_Status = RtsF_Monitor_Report_Status_States.RtsF_Monitor_Report_Status_States_MONITORING_REPORT_STATUS Then
            RtsStart_Status_Report_In_MONITORING_REPORT_STATUS(RetValue)

            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If

        RetValue = False
    End Sub

    ''' <summary>
    ''' Only WAITING_FOR_REPORT_STATUS accepts the trigger; while WAITING_FOR_STATUS_REPORTS is
    ''' active the event is ignored.
    ''' </summary>
    Private Sub RtsStart_Status_Report_In_MONITORING_REPORT_STATUS(ByRef RetValue As Boolean)
        If RtsCurrent_MONITORING_REPORT_STATUS = RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States.RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_WAITING_FOR_REPORT_STATUS Then
            RtsExit_WAITING_FOR_REPORT_STATUS()
            RtsNotify(Me, NotifyEnum.Transition, "ca621f95-8bd5-436a-8681-5b05f2b8baa9", 0, NullString)
            ' Enters the composite and its three region defaults, which at once satisfies the join
            ' tested by RtsRunToCompletion.
            RtsDefault_WAITING_FOR_STATUS_REPORTS()
            RetValue = True
        Else

            RetValue = False
        End If
    End Sub

    ''' <summary>
    ''' Leaves whichever child of MONITORING_REPORT_STATUS is active, then marks that level NotIn so
    ''' a later default entry starts from NotIn.
    ''' </summary>
    Private Sub RtsExitSSOf_MONITORING_REPORT_STATUS()
        If Not OperatedStates.Contains("564f56a4-2d7a-4c7c-a177-cc5978a94c04|") Then OperatedStates += "564f56a4-2d7a-4c7c-a177-cc5978a94c04|"

        Select Case RtsCurrent_MONITORING_REPORT_STATUS
            Case RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States.RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_WAITING_FOR_REPORT_STATUS
                RtsExit_WAITING_FOR_REPORT_STATUS()
            Case RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States.RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_WAITING_FOR_STATUS_REPORTS
                RtsExit_WAITING_FOR_STATUS_REPORTS()
        End Select

        RtsCurrent_MONITORING_REPORT_STATUS = RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States.RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_NotIn_MONITORING_REPORT_STATUS
    End Sub

    Private Sub RtsExitSSOf_WAITING_FOR_REPORT_STATUS()
        If Not OperatedStates.Contains("e3fd44ef-233c-4136-850b-4f5118d67887|") Then OperatedStates += "e3fd44ef-233c-4136-850b-4f5118d67887|"
    End Sub

    ''' <summary>
    ''' Exits each region's active state in order and sets each region to NotIn; those NotIn values
    ''' stop the join in RtsRunToCompletion from firing again.
    ''' </summary>
    Private Sub RtsExitSSOf_WAITING_FOR_STATUS_REPORTS()
        If Not OperatedStates.Contains("aed125fd-9245-4a53-82cf-aaee20f1e830|") Then OperatedStates += "aed125fd-9245-4a53-82cf-aaee20f1e830|"

        Select Case RtsCurrent_TVPS_STATUS_AXLE_COUNTER
            Case RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States.RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States_WAITING
                RtsExit_WAITING()
        End Select

        RtsCurrent_TVPS_STATUS_AXLE_COUNTER = RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States.RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States_NotIn_TVPS_STATUS_AXLE_COUNTER

        Select Case RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS
            Case RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States.RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States_WAITING_1
                RtsExit_WAITING_1()
        End Select

        RtsCurrent_TVPS_STATUS_TRACK_CIRCUITS = RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States.RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States_NotIn_TVPS_STATUS_TRACK_CIRCUITS

        Select Case RtsCurrent_TDP
            Case RtsF_Monitor_Report_StatusTDP_States.RtsF_Monitor_Report_StatusTDP_States_WAITING_2
                RtsExit_WAITING_2()
        End Select

        RtsCurrent_TDP = RtsF_Monitor_Report_StatusTDP_States.RtsF_Monitor_Report_StatusTDP_States_NotIn_TDP
    End Sub

    Private Sub RtsExitSSOf_WAITING()
        If Not OperatedStates.Contains("0b53cf4a-16b4-43a8-bbbb-932fdd380d26|") Then OperatedStates += "0b53cf4a-16b4-43a8-bbbb-932fdd380d26|"
    End Sub

    Private Sub RtsExitSSOf_WAITING_1()
        If Not OperatedStates.Contains("e47fab3e-c831-4d9a-b4a1-48a9c0c274c0|") Then OperatedStates += "e47fab3e-c831-4d9a-b4a1-48a9c0c274c0|"
    End Sub

    Private Sub RtsExitSSOf_WAITING_2()
        If Not OperatedStates.Contains("2756b065-1f85-4025-822a-d363865dd9d5|") Then OperatedStates += "2756b065-1f85-4025-822a-d363865dd9d5|"
    End Sub

    ''' <summary>
    ''' Records the step time and sets a time-to-live of 10000 duration units on every call; no
    ''' transition in this class depends on CurrentTime.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        Dim Retvalue As SMSupport.Duration = 10000
        CurrentTime = NewCurrentTime
        TTL = Retvalue
    End Sub

    ''' <summary>
    ''' Per-step driver: the first call runs the initial default transition to completion, then
    ''' queued messages are dispatched, the time is stored and change events run. The default must
    ''' come first, because a Start_Status_Report dispatched while the outer level is NotIn would
    ''' not be consumed. The CurrentTime parameter shadows the field of the same name, and SMStep
    ''' stores it.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        If Not SMStarted Then
            Dim TempRetvalue As Boolean = True

            Do While TempRetvalue
                RtsRunToCompletion(TempRetvalue)
            Loop

            SMStarted = True
        End If

        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub


    ''' <summary>
    ''' Clears OperatedStates so this step's change-event checks start empty, runs a single
    ''' completion pass with change events active, then works the input ports.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim RetValue As Boolean = False
        OperatedStates = ""
        RtsRunToCompletion(RetValue, True)

        ' Each iteration calls Mask(True) and then Mask(False) on all three ports; the loop ends
        ' once no port's Decrement returns True.
        Do While DecrementInPorts()
            MaskInPorts(True)
            MaskInPorts(False)
        Loop
    End Sub

    ''' <summary>
    ''' Returns True only when change events are active, ThisState was not entered or exited earlier
    ''' in this step, and ExprValue is True. For example, (True, True, id) with id already in
    ''' OperatedStates gives False.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        Dim RetValue = False
        If ChangeEventActive Then

            If Not OperatedStates.Contains(ThisState + "|") Then
                If ExprValue Then
                    RetValue = True
                End If
            End If
        End If

        Return RetValue
    End Function

    ''' <summary>
    ''' Rising-edge test that is True only when the expression turned from False to True: (True,
    ''' False) gives True, while (True, True) and (False, True) give False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        Dim RetValue As Boolean = False
        If ExprValue And Not LastExprValue Then
            RetValue = True
        End If
        Return RetValue
    End Function

    Public Function DecrementInPorts() As Boolean
        Dim ReturnValue As Boolean = False
        ' Uses the non-short-circuiting Or, so Decrement is called on all three ports every time,
        ' even after an earlier port returned True.
        ReturnValue = ReturnValue Or Me.p2in.Decrement
        ReturnValue = ReturnValue Or Me.p51in.Decrement
        ReturnValue = ReturnValue Or Me.p52in.Decrement
        Return ReturnValue
    End Function

    ''' <summary>
    ''' Applies the same mask flag to all three input ports.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)
        Me.p2in.Mask(What)
        Me.p51in.Mask(What)
        Me.p52in.Mask(What)
    End Sub

    ''' <summary>
    ''' Per-instance queue type that turns queued messages back into calls on the state machine.
    ''' </summary>
    Protected Class F_Monitor_Report_StatusSMQueue
        Inherits SMQueue

        ''' <summary>
        ''' The implicit cast of Target fails at run time if it is not an F_Monitor_Report_Status.
        ''' Message ID 5 is dispatched as Start_Status_Report, and any other ID is ignored after
        ''' Sender has been updated.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)
            Dim Inst As F_Monitor_Report_Status = Target
            Inst.Sender = Msg.GetSender()
            Select Case Msg.GetId
                Case 5
                    Dim StronglyTypedMsg As Start_Status_Report = Msg
                    Inst.RtsStart_Status_Report()
            End Select
        End Sub

    End Class

    ''' <summary>
    ''' Created with the instance, so each state machine has its own message queue; GetQueue is
    ''' Overridable so a derived class can return a different queue.
    ''' </summary>
    Private TheQueue As New F_Monitor_Report_StatusSMQueue

    Public Overridable Function GetQueue() As SMSupport.SMQueue
        Return TheQueue
    End Function

    ''' <summary>
    ''' In each state enum the active states start at 0 and the NotIn value comes last, so a field
    ''' that has not been initialized reads as an active state.
    ''' </summary>
    Public Enum RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States
        RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_WAITING_FOR_REPORT_STATUS = 0
        RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_WAITING_FOR_STATUS_REPORTS = 1
        RtsF_Monitor_Report_StatusMONITORING_REPORT_STATUS_States_NotIn_MONITORING_REPORT_STATUS = 2
    End Enum

    Public Enum RtsF_Monitor_Report_StatusTDP_States
        RtsF_Monitor_Report_StatusTDP_States_WAITING_2 = 0
        RtsF_Monitor_Report_StatusTDP_States_NotIn_TDP = 1
    End Enum


    Public Enum RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States
        RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States_WAITING = 0
        RtsF_Monitor_Report_StatusTVPS_STATUS_AXLE_COUNTER_States_NotIn_TVPS_STATUS_AXLE_COUNTER = 1
    End Enum

    Public Enum RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States
        RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States_WAITING_1 = 0
        RtsF_Monitor_Report_StatusTVPS_STATUS_TRACK_CIRCUITS_States_NotIn_TVPS_STATUS_TRACK_CIRCUITS = 1
    End Enum

    Public Enum RtsF_Monitor_Report_Status_States
        RtsF_Monitor_Report_Status_States_MONITORING_REPORT_STATUS = 0
        RtsF_Monitor_Report_Status_States_NotIn_F_Monitor_Report_Status = 1
    End Enum

    ''' <summary>
    ''' Nested converter used by the attribute callbacks; all conversion logic comes from
    ''' TypeConverterBase.
    ''' </summary>
    Public Class TypeConverter
        Inherits SMSupport.TypeConverterBase
    End Class

End Class
End Namespace
