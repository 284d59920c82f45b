' Routes level-crossing status reports through a one-state machine and turns each report into
' readable text on output ports, each paired with a pulse port. Queued messages reach the nested
' queue's DispatchOne, which calls the matching public RtsMsg_ handler. That handler locks
' RtsBusy, runs the private _In_ handler, which checks that the machine is in RECEIVING_LC_REPORTS
' before writing any port, and then runs RtsRunToCompletion until no transition fires. SMQueueStep
' sets the order of each cycle: start the machine once, drain the queue, advance time, then run
' the change-event pass. The state variable, the OperatedStates string and the ports are shared by
' all handlers and are reached from the framework through the attribute callbacks registered in
' SMGInitialize.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports SySimFWK
Imports SimSupport.SimPrimitives
Imports SMSupport



Namespace Simulation_Package
''' <summary>
''' ToolboxItem(False) keeps the component off the designer toolbox; instances are driven through
''' SMQueued and the Rts callbacks instead.
''' </summary>
<ToolboxItem(False)>
Public Class S_SCI_LC_Receive
    Implements SMQueued

    ''' <summary>
    ''' The automaton has one working state plus a NotIn value that marks "not yet entered";
    ''' SMGInitialize sets NotIn and the first completion pass leaves it.
    ''' </summary>
    Public Enum RtsS_SCI_LC_Receive_States
        RtsS_SCI_LC_Receive_States_RECEIVING_LC_REPORTS
        RtsS_SCI_LC_Receive_States_NotIn_S_SCI_LC_Receive
    End Enum

    ''' <summary>
    ''' Read by every _In_ handler as a guard, so no port is written until this holds
    ''' RECEIVING_LC_REPORTS.
    ''' </summary>
    Private RtsCurrent_S_SCI_LC_Receive As RtsS_SCI_LC_Receive_States

    ''' <summary>
    ''' Held for the whole of each public message handler and around the initial state assignment,
    ''' so a handler and its completion loop run as one step.
    ''' </summary>
    Private RtsBusy As RtsSemaphore
    Private Const TickDivider As Single = 0.05F
    ''' <summary>
    ''' Replaced on each SMStep with the time the framework passes in.
    ''' </summary>
    Private CurrentTime As Time

    'Operated States:
    Private OperatedStates As String = ""

    'Started or not
    Private SMStarted As Boolean

    'Queue sender
    Protected Sender As Object

    'Queue
    Private TheQueue As New S_SCI_LC_ReceiveSMQueue

    ''' <summary>
    ''' Declared WithEvents so the class can handle events it raises; here it is only told which
    ''' named state was entered.
    ''' </summary>
    Private WithEvents SimCore As OSimDeviceCore

    ''' <summary>
    ''' Input ports are only decremented and masked by the change-event driver in this class; report
    ''' values arrive as queued messages instead.
    ''' </summary>
    Protected P2in As OInputPort(Of SCI_LC_Report)
    ''' <summary>
    ''' Output naming pattern: a d-port carries the status text, and the t-port with the same
    ''' message number is set True right after it.
    ''' </summary>
    Protected d5out_Msg_LC_Functional_Status As OOutputPort(Of String)
    Protected t5out_Msg_LC_Functional_Status As OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
    Protected t91out_Msg_Obstacle_Detection_Status As OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
    Protected d91out_Msg_Obstacle_Detection_Status As OOutputPort(Of String)
    Protected t7out_Msg_LC_Failure_Status As OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
    Protected d72out_Msg_LC_Failure_Status_Critical As OOutputPort(Of String)
    Protected t18out_Msg_Detection_Element_Status As OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
    Protected d18out_Msg_Detection_Element_Status As OOutputPort(Of String)
    Protected t9out_Msg_Local_Operation_Handover As OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
    Protected d9out_Msg_Local_Operation_Handover As OOutputPort(Of String)
    Protected d61out_Msg_LC_Monitoring_Status_Closure_time As OOutputPort(Of String)
    Protected t6out_Msg_LC_Monitoring_Status As OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
    Protected d8out_Msg_Local_Request As OOutputPort(Of String)
    Protected t8out_Msg_Local_Request As OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
    ''' <summary>
    ''' Together with P2in, one of the two input ports that DecrementInPorts and MaskInPorts act on.
    ''' </summary>
    Protected d50in_PDI_Connection_State As OInputPort(Of String)
    Protected d71out_Msg_LC_Failure_Status_Non_Critical As OOutputPort(Of String)
    Protected d62out_Msg_LC_Monitoring_Status_Changed_Monitoring_Parameter As OOutputPort(Of String)


    ''' <summary>
    ''' Called with the changed-parameter value first and the overrun value second, the reverse of
    ''' the order in which RtsMsg_LC_Monitoring_Status receives them.
    ''' </summary>
    Public Sub cOp2_Get_Monitoring_Status(ByVal ParameterChangedMonitoringParameters As ChangendMonitoringStatus, ByVal ParameterTimeOverrun As TimeOverrunState)
        ' Each of the two text ports is set independently; a value matching neither branch leaves
        ' that port holding whatever text it had before.
        If ParameterChangedMonitoringParameters = ChangendMonitoringStatus.MonitoringParameterSet1 Then
            d62out_Msg_LC_Monitoring_Status_Changed_Monitoring_Parameter.SetValue("Monitoring Parameter Set 1")
        ElseIf ParameterChangedMonitoringParameters = ChangendMonitoringStatus.MonitoringParameterSet2 Then
            d62out_Msg_LC_Monitoring_Status_Changed_Monitoring_Parameter.SetValue("Monitoring Parameter Set 2")
        End If

        ' Example: ClosureTimeOverrunOccured with MonitoringParameterSet2 writes "Monitoring
        ' Parameter Set 2" on d62 and "Closure time overrun occurred" on d61.
        If ParameterTimeOverrun = TimeOverrunState.ClosureTimeOverrunOccured Then
            d61out_Msg_LC_Monitoring_Status_Closure_time.SetValue("Closure time overrun occurred")
        ElseIf ParameterTimeOverrun = TimeOverrunState.NoClosureTimeOverrun Then
            d61out_Msg_LC_Monitoring_Status_Closure_time.SetValue("No Closure time overrun")
        End If
    End Sub

    ''' <summary>
    ''' Writes the critical text port first and then the non-critical one; the paired pulse port is
    ''' set by the caller afterwards.
    ''' </summary>
    Public Sub cOp3_Get_Failure_State(ByVal ParameterNonCriticalFailure As NonCriticalFailureStatusState, ByVal ParameterCriticalFailure As CriticalFailureStatusState)
        ' As in cOp2, a state value outside the two tested cases writes nothing, so the previous
        ' text on that port stays in place.
        If ParameterCriticalFailure = CriticalFailureStatusState.ACriticalFailureIsPresent Then
            d72out_Msg_LC_Failure_Status_Critical.SetValue("A critical failure is present")
        ElseIf ParameterCriticalFailure = CriticalFailureStatusState.NoCriticalFailureIsPresent Then
            d72out_Msg_LC_Failure_Status_Critical.SetValue("No critical failure is present")
        End If

        If ParameterNonCriticalFailure = NonCriticalFailureStatusState.ANonCriticalFailureIsPresent Then
            d71out_Msg_LC_Failure_Status_Non_Critical.SetValue("A non critical failure is present")
        ElseIf ParameterNonCriticalFailure = NonCriticalFailureStatusState.NoNonCriticalFailureIsPresent Then
            d71out_Msg_LC_Failure_Status_Non_Critical.SetValue("No non critical failure is present")
        End If
    End Sub

    ''' <summary>
    ''' The only transition this machine has is from NotIn into RECEIVING_LC_REPORTS; RetValue tells
    ''' the callers' loops whether another pass is needed. ChangeEventsActive is accepted but not
    ''' read in this body.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ChangeEventsActive As Boolean = False)
        Dim ImmediateAbort As String = Nothing

        'Check trigger events of its own automation
        If {RtsS_SCI_LC_Receive_States.RtsS_SCI_LC_Receive_States_NotIn_S_SCI_LC_Receive}.Contains(RtsCurrent_S_SCI_LC_Receive) Then
            ' Set to the id of the state being left; nothing later in this method reads it.
            ImmediateAbort = "c31dcf18-712b-4b4d-8787-7ec3f394c0fc"
            ' The pseudo-state is reported as entered and exited at once, followed by the
            ' transition action, before the real target is entered.
            RtsNotify(Me, NotifyEnum.EnterState, "c31dcf18-712b-4b4d-8787-7ec3f394c0fc", 0, NullString)
            RtsNotify(Me, NotifyEnum.ExitState, "c31dcf18-712b-4b4d-8787-7ec3f394c0fc", 0, NullString)
            RtsNotify(Me, NotifyEnum.Action, "d29d1b2e-4d40-43b5-ba39-ab327408ce74", 0, NullString)
            ' Must come before RetValue is set, because it changes the state that makes the next
            ' pass return False.
            RtsEnter_RECEIVING_LC_REPORTS()
            RetValue = True
            Exit Sub
        End If

        ' Trace: the first call from NotIn enters the state and returns True, the loop calls
        ' again, the state is now RECEIVING_LC_REPORTS, so this returns False and the loop stops
        ' after two passes.
        RetValue = False
        Exit Sub
    End Sub

    'Initialization of the semantic machine
    ''' <param name="SingleStep">[in] Used to Initialize or Terminate the model, serving single testcases [out] No return value</param>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        ' The model id and the class id passed below are the same strings that GetAttributeValue
        ' returns for "$Model" and "$ClassID".
        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimInitialize()

        ' Time starts fresh here and is later overwritten by SMStep.
        CurrentTime = New Time()

        'injectevents,getattribute,setattribute
        RtsNotifySynchronous(Me, NotifyEnum.InitContext, "ca6b56f0-c43b-407a-81e5-29ef3d03bd1f", 0, SimSupport.SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)

        ' The semaphore has to exist before any handler locks it, so SMGInitialize must run before
        ' messages are dispatched.
        RtsCreateSemaphore(RtsBusy)
        RtsLock(RtsBusy)
        ' Only resets the state; the state is entered later by the first completion pass in
        ' SMQueueStep or in a message handler.
        RtsCurrent_S_SCI_LC_Receive = RtsS_SCI_LC_Receive_States.RtsS_SCI_LC_Receive_States_NotIn_S_SCI_LC_Receive
        RtsUnlock(RtsBusy)
    End Sub

    'Termination of the semantic machine
    Public Sub SMGTerminate()
        ' Undoes the framework registration; the state variable and ports are left as they are.
        RtsUnregister(Me)
    End Sub

    'Enter the states that have to be entered together with their own state
    Private Sub RtsEnter_RECEIVING_LC_REPORTS()
        'Is it necessary to change the search string to produce less garbage?
        If Not OperatedStates.Contains("a7cf7c43-e0a9-4f8e-8a1d-bced6ae476ea|") Then
            ' Each operated state is stored as "id|"; the Contains test keeps an id from being
            ' appended twice in one change-event run.
            OperatedStates += "a7cf7c43-e0a9-4f8e-8a1d-bced6ae476ea|"
        End If
        ' The framework is told of the entry before the state variable changes, and SimCore gets
        ' the same id together with the readable name.
        RtsNotify(Me, NotifyEnum.EnterState, "a7cf7c43-e0a9-4f8e-8a1d-bced6ae476ea", 0, NullString)
        SimCore.EnterState("a7cf7c43-e0a9-4f8e-8a1d-bced6ae476ea", "RECEIVING_LC_REPORTS")
        ' From here on every _In_ handler's guard passes.
        RtsCurrent_S_SCI_LC_Receive = RtsS_SCI_LC_Receive_States.RtsS_SCI_LC_Receive_States_RECEIVING_LC_REPORTS

    End Sub

    ''' <summary>
    ''' Does nothing unless the machine is in RECEIVING_LC_REPORTS, so calling it from NotIn has no
    ''' effect.
    ''' </summary>
    Private Sub RtsExit_RECEIVING_LC_REPORTS()
        If RtsCurrent_S_SCI_LC_Receive = RtsS_SCI_LC_Receive_States.RtsS_SCI_LC_Receive_States_RECEIVING_LC_REPORTS Then
            RtsNotify(Me, NotifyEnum.ExitState, "a7cf7c43-e0a9-4f8e-8a1d-bced6ae476ea", 0, NullString)

            ' Exiting the state also marks it as operated for the current change-event run.
            RtsExitSSOf_RECEIVING_LC_REPORTS()
        End If
    End Sub

    Private Shared Sub RtsInjectEvent(ByRef RetValue As System.Int32, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As S_SCI_LC_Receive)

    End Sub

    ''' <summary>
    ''' Shared so the framework can call it with the instance passed as pInstance. Known names fill
    ''' Value through the base converter; any other name leaves Value untouched and returns 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As System.Int32, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As S_SCI_LC_Receive)
        Dim __retval As Int32 = 0
        ' Name tests are plain string equality and none of them exit early, so every If is
        ' evaluated for every call.
        If Name = "RtsCurrent_S_SCI_LC_Receive" Then
            __retval = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_LC_Receive, "RtsS_SCI_LC_Receive_States")
        End If

        If Name = "RtsBusy" Then
            __retval = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If Name = "RtsCurrent_S_SCI_LC_Receive" Then
            __retval = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_LC_Receive, "RtsS_SCI_LC_Receive_States")
        End If

        If Name = "RtsBusy" Then
            __retval = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        ' The "$" names are answered directly with fixed strings rather than by conversion.
        If Name = "$ClassID" Then
            Value = "ca6b56f0-c43b-407a-81e5-29ef3d03bd1f"
        End If
        If Name = "$Model" Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If
        ' Example result:
        ' "4|RtsCurrent_S_SCI_LC_Receive|RtsBusy|RtsCurrent_S_SCI_LC_Receive|RtsBusy", a leading
        ' count followed by pipe-separated names.
        If Name = "$AttributeNames" Then
            Value = "4"
            Value = Value & "|RtsCurrent_S_SCI_LC_Receive"
            Value = Value & "|RtsBusy"
            Value = Value & "|RtsCurrent_S_SCI_LC_Receive"
            Value = Value & "|RtsBusy"
        End If
        ' Returns the status of the last conversion that ran, or 0 when the name matched only a
        ' "$" case or nothing.
        RetValue = __retval
    End Sub

    ''' <summary>
    ''' Writes straight into the instance fields through the base converter; the "$" names and
    ''' unknown names are ignored and return 0.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As System.Int32, ByRef Name As String, ByRef Value As String, ByRef pInstance As S_SCI_LC_Receive)
        Dim __retval As Int32 = 0
        If Name = "RtsCurrent_S_SCI_LC_Receive" Then
            __retval = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_S_SCI_LC_Receive, Value, "RtsS_SCI_LC_Receive_States", GetType(S_SCI_LC_Receive.RtsS_SCI_LC_Receive_States))
        End If

        If Name = "RtsBusy" Then
            __retval = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        End If
        ' Unlike the message handlers, this does not take RtsBusy while changing the state field.
        RetValue = __retval
    End Sub

    'RTS events of the automaton (+ incoming messages of the automaton)
    Public Sub RtsMsg_Detection_Element_Status(ByVal ReportedDetectionElementStatusState As DetectionElementStatusState)
        ' Every public RtsMsg_ handler has the same shape: lock, run the guarded _In_ handler, run
        ' completion passes until stable, unlock.
        Dim RetValue As Boolean = False

        'ENTRY
        RtsLock(RtsBusy)

        'Return True if message fires a transition, otherwise false
        RtsMsg_Detection_Element_Status_In_S_SCI_LC_Receive(RetValue, ReportedDetectionElementStatusState)

        'Run to Completion Loop
        RetValue = True
        ' RetValue is set True regardless of the handler's result, so at least one completion pass
        ' runs after every message. If the message came while still in NotIn, the handler writes
        ' nothing but this loop still enters RECEIVING_LC_REPORTS.
        While RetValue
            RtsRunToCompletion(RetValue)
        End While

        'EXIT
        RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Same lock and completion pattern; both failure states are passed on together to one _In_
    ''' handler.
    ''' </summary>
    Public Sub RtsMsg_LC_Failure_Status(ByVal ReportedNonCriticalFailureState As NonCriticalFailureStatusState, ByVal ReportedCriticalFailureState As CriticalFailureStatusState)
        Dim RetValue As Boolean = False

        'ENTRY
        RtsLock(RtsBusy)

        'Return True if message fires a transition, otherwise false
        RtsMsg_LC_Failure_Status_In_S_SCI_LC_Receive(RetValue, ReportedNonCriticalFailureState, ReportedCriticalFailureState)

        'Run to Completion Loop
        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While

        'EXIT
        RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Same lock and completion pattern for the functional status report.
    ''' </summary>
    Public Sub RtsMsg_LC_Functional_Status(ByVal ReportedActivationlStatusState As FunctionalStatusState)
        Dim RetValue As Boolean = False

        'ENTRY
        RtsLock(RtsBusy)

        'Return True if message fires a transition, otherwise false
        RtsMsg_LC_Functional_Status_In_S_SCI_LC_Receive(RetValue, ReportedActivationlStatusState)

        'Run to Completion Loop
        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While

        'EXIT
        RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Same pattern; the overrun state comes first here and is swapped into cOp2's order inside the
    ''' _In_ handler.
    ''' </summary>
    Public Sub RtsMsg_LC_Monitoring_Status(ByVal ReportedTimeOverrunState As TimeOverrunState, ByVal ReportedChangedMonitoringParameter As ChangendMonitoringStatus)
        Dim RetValue As Boolean = False

        'ENTRY
        RtsLock(RtsBusy)

        'Return True if message fires a transition, otherwise false
        RtsMsg_LC_Monitoring_Status_In_S_SCI_LC_Receive(RetValue, ReportedTimeOverrunState, ReportedChangedMonitoringParameter)

        'Run to Completion Loop
        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While

        'EXIT
        RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Same lock and completion pattern for the handover report.
    ''' </summary>
    Public Sub RtsMsg_Local_Operation_Handover(ByVal ReportedLocalOperationHandoverState As LocalOperationHandoverState)
        Dim RetValue As Boolean = False

        'ENTRY
        RtsLock(RtsBusy)

        'Return True if message fires a transition, otherwise false
        RtsMsg_Local_Operation_Handover_In_S_SCI_LC_Receive(RetValue, ReportedLocalOperationHandoverState)

        'Run to Completion Loop
        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While

        'EXIT
        RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Same lock and completion pattern for the local request report.
    ''' </summary>
    Public Sub RtsMsg_Local_Request(ByVal ReportedLocalRequestState As LocalRequestState)
        Dim RetValue As Boolean = False

        'ENTRY
        RtsLock(RtsBusy)

        'Return True if message fires a transition, otherwise false
        RtsMsg_Local_Request_In_S_SCI_LC_Receive(RetValue, ReportedLocalRequestState)

        'Run to Completion Loop
        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While

        'EXIT
        RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Same lock and completion pattern; the queue reaches this from messages with the
    ''' Msg_Obstacle_Detection_Status id.
    ''' </summary>
    Public Sub RtsMsg_Obstacle_Detection(ByVal ReportedObstacleDetectionStatusState As ObstacleDetectionStatusState)
        Dim RetValue As Boolean = False

        'ENTRY
        RtsLock(RtsBusy)

        'Return True if message fires a transition, otherwise false
        RtsMsg_Obstacle_Detection_In_S_SCI_LC_Receive(RetValue, ReportedObstacleDetectionStatusState)

        'Run to Completion Loop
        RetValue = True
        While RetValue
            RtsRunToCompletion(RetValue)
        End While

        'EXIT
        RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Maps each detection element state to a fixed text on d18 and pulses t18; a state matching
    ''' none of the three cases, or any call outside RECEIVING_LC_REPORTS, falls through to False
    ''' and writes nothing.
    ''' </summary>
    Private Sub RtsMsg_Detection_Element_Status_In_S_SCI_LC_Receive(ByRef RetValue As Boolean, ByVal ReportedDetectionElementStatusState As DetectionElementStatusState)

        'Body of message
        If RtsCurrent_S_SCI_LC_Receive = RtsS_SCI_LC_Receive_States.RtsS_SCI_LC_Receive_States_RECEIVING_LC_REPORTS Then


            'Check trigger events of its own automation
            If ReportedDetectionElementStatusState = DetectionElementStatusState.DetectionElementIsVacant Then
                ' The action is reported before the ports are written; each branch has its own
                ' action id.
                RtsNotify(Me, NotifyEnum.Action, "3101f5bc-df9e-420e-841d-c635fe21c60a", 0, NullString)
                Me.d18out_Msg_Detection_Element_Status.SetValue("Vacant")
                ' The pulse comes after the text in every branch, so both ports are set when the
                ' handler returns.
                Me.t18out_Msg_Detection_Element_Status.SetValue(True)
                RetValue = True
                Exit Sub
            ElseIf ReportedDetectionElementStatusState = DetectionElementStatusState.DetectionElementIsOccupied Then
                RtsNotify(Me, NotifyEnum.Action, "f6d632b9-1b00-4938-87ed-cf82b9905074", 0, NullString)
                Me.d18out_Msg_Detection_Element_Status.SetValue("Occupied")
                Me.t18out_Msg_Detection_Element_Status.SetValue(True)
                RetValue = True
                Exit Sub
            ElseIf ReportedDetectionElementStatusState = DetectionElementStatusState.DetectionElementIsFailed Then
                RtsNotify(Me, NotifyEnum.Action, "13bda534-5947-4ceb-8a21-ba92419cc080", 0, NullString)
                Me.d18out_Msg_Detection_Element_Status.SetValue("Failed")
                Me.t18out_Msg_Detection_Element_Status.SetValue(True)
                RetValue = True
                Exit Sub
            End If


        End If

        ' Reached both when the state guard fails and when the reported value matched no branch.
        RetValue = False
    End Sub

    ''' <summary>
    ''' No value test here: in RECEIVING_LC_REPORTS any failure report fires, with the text chosen
    ''' inside cOp3.
    ''' </summary>
    Private Sub RtsMsg_LC_Failure_Status_In_S_SCI_LC_Receive(ByRef RetValue As Boolean, ByVal ReportedNonCriticalFailureState As NonCriticalFailureStatusState, ByVal ReportedCriticalFailureState As CriticalFailureStatusState)

        'Body of message
        If RtsCurrent_S_SCI_LC_Receive = RtsS_SCI_LC_Receive_States.RtsS_SCI_LC_Receive_States_RECEIVING_LC_REPORTS Then

            'Check trigger events of its own automation
            RtsNotify(Me, NotifyEnum.Action, "acf1e613-fe4f-4a3c-a2a7-548c222dcf77", 0, NullString)
            ' The pulse port t7 is set even when cOp3 matched no value and left both text ports
            ' unchanged.
            cOp3_Get_Failure_State(ReportedNonCriticalFailureState, ReportedCriticalFailureState)
            Me.t7out_Msg_LC_Failure_Status.SetValue(True)
            RetValue = True
            Exit Sub


        End If

        RetValue = False
    End Sub

    ''' <summary>
    ''' Six functional states each map to a fixed text on d5 followed by a pulse on t5; any other
    ''' value writes nothing and returns False.
    ''' </summary>
    Private Sub RtsMsg_LC_Functional_Status_In_S_SCI_LC_Receive(ByRef RetValue As Boolean, ByVal ReportedActivationlStatusState As FunctionalStatusState)

        'Body of message
        If RtsCurrent_S_SCI_LC_Receive = RtsS_SCI_LC_Receive_States.RtsS_SCI_LC_Receive_States_RECEIVING_LC_REPORTS Then


            'Check trigger events of its own automation
            If ReportedActivationlStatusState = FunctionalStatusState.DeactivatedAndIdle Then
                ' Example: ActivatedAndProtected takes the fourth branch and writes "Activated and
                ' protected" before pulsing t5.
                RtsNotify(Me, NotifyEnum.Action, "a42ffc5d-8da9-4fa5-ae79-121a6ae22ba9", 0, NullString)
                Me.d5out_Msg_LC_Functional_Status.SetValue("Deactivated and idle")
                Me.t5out_Msg_LC_Functional_Status.SetValue(True)
                RetValue = True
                Exit Sub
            ElseIf ReportedActivationlStatusState = FunctionalStatusState.DeactivatingAndUnprotected Then
                RtsNotify(Me, NotifyEnum.Action, "9b6892d6-c41c-440b-a556-978847744d24", 0, NullString)
                Me.d5out_Msg_LC_Functional_Status.SetValue("Deactivating and unprotected")
                Me.t5out_Msg_LC_Functional_Status.SetValue(True)
                RetValue = True
                Exit Sub
            ElseIf ReportedActivationlStatusState = FunctionalStatusState.ActivatedAndUnprotected Then
                RtsNotify(Me, NotifyEnum.Action, "19a5c92d-a252-413c-8eb7-33194e227d1a", 0, NullString)
                Me.d5out_Msg_LC_Functional_Status.SetValue("Activated and unprotected")
                Me.t5out_Msg_LC_Functional_Status.SetValue(True)
                RetValue = True
                Exit Sub
            ElseIf ReportedActivationlStatusState = FunctionalStatusState.ActivatedAndProtected Then
                RtsNotify(Me, NotifyEnum.Action, "1635dc0a-656e-4e59-974d-2b39ca58afac", 0, NullString)
                Me.d5out_Msg_LC_Functional_Status.SetValue("Activated and protected")
                Me.t5out_Msg_LC_Functional_Status.SetValue(True)
                RetValue = True
                Exit Sub
            ElseIf ReportedActivationlStatusState = FunctionalStatusState.PreActivated Then
                RtsNotify(Me, NotifyEnum.Action, "6d843f95-0e9d-4e3e-a15f-6055942c6ea0", 0, NullString)
                Me.d5out_Msg_LC_Functional_Status.SetValue("Pre-Activated")
                Me.t5out_Msg_LC_Functional_Status.SetValue(True)
                RetValue = True
                Exit Sub
            ElseIf ReportedActivationlStatusState = FunctionalStatusState.IsolatedLC Then
                RtsNotify(Me, NotifyEnum.Action, "507e33cc-a3b8-4e41-9ac8-0ca1958951a3", 0, NullString)
                Me.d5out_Msg_LC_Functional_Status.SetValue("Isolated LC")
                Me.t5out_Msg_LC_Functional_Status.SetValue(True)
                RetValue = True
                Exit Sub
            End If


        End If

        RetValue = False
    End Sub

    ''' <summary>
    ''' Like the failure handler, fires for any value once in the working state; the text is chosen
    ''' inside cOp2.
    ''' </summary>
    Private Sub RtsMsg_LC_Monitoring_Status_In_S_SCI_LC_Receive(ByRef RetValue As Boolean, ByVal ReportedTimeOverrunState As TimeOverrunState, ByVal ReportedChangedMonitoringParameter As ChangendMonitoringStatus)

        'Body of message
        If RtsCurrent_S_SCI_LC_Receive = RtsS_SCI_LC_Receive_States.RtsS_SCI_LC_Receive_States_RECEIVING_LC_REPORTS Then

            'Check trigger events of its own automation
            RtsNotify(Me, NotifyEnum.Action, "cb655e13-de88-48c8-9000-83bcad60a489", 0, NullString)
            ' The arguments are passed in cOp2's order (changed parameter, then overrun), not in
            ' this handler's parameter order.
            cOp2_Get_Monitoring_Status(ReportedChangedMonitoringParameter, ReportedTimeOverrunState)
            Me.t6out_Msg_LC_Monitoring_Status.SetValue(True)
            RetValue = True
            Exit Sub


        End If

        RetValue = False
    End Sub

    ''' <summary>
    ''' Two handover states map to fixed texts on d9 with a pulse on t9; any other value writes
    ''' nothing.
    ''' </summary>
    Private Sub RtsMsg_Local_Operation_Handover_In_S_SCI_LC_Receive(ByRef RetValue As Boolean, ByVal ReportedLocalOperationHandoverState As LocalOperationHandoverState)

        'Body of message
        If RtsCurrent_S_SCI_LC_Receive = RtsS_SCI_LC_Receive_States.RtsS_SCI_LC_Receive_States_RECEIVING_LC_REPORTS Then


            'Check trigger events of its own automation
            If ReportedLocalOperationHandoverState = LocalOperationHandoverState.AllowHandovertoLocalOperator Then
                RtsNotify(Me, NotifyEnum.Action, "23379fe8-f8da-48f9-93b4-a16e8f27c2c4", 0, NullString)
                Me.d9out_Msg_Local_Operation_Handover.SetValue("Allow handover to local operator")
                Me.t9out_Msg_Local_Operation_Handover.SetValue(True)
                RetValue = True
                Exit Sub
            ElseIf ReportedLocalOperationHandoverState = LocalOperationHandoverState.ReturnHandoverFromLocalOperator Then
                RtsNotify(Me, NotifyEnum.Action, "1bacfbc5-67d2-45fb-92e9-428103852568", 0, NullString)
                Me.d9out_Msg_Local_Operation_Handover.SetValue("Return handover from local operator")
                Me.t9out_Msg_Local_Operation_Handover.SetValue(True)
                RetValue = True
                Exit Sub
            End If


        End If

        RetValue = False
    End Sub

    ''' <summary>
    ''' Two local request states map to fixed texts on d8 with a pulse on t8; any other value writes
    ''' nothing.
    ''' </summary>
    Private Sub RtsMsg_Local_Request_In_S_SCI_LC_Receive(ByRef RetValue As Boolean, ByVal ReportedLocalRequestState As LocalRequestState)

        'Body of message
        If RtsCurrent_S_SCI_LC_Receive = RtsS_SCI_LC_Receive_States.RtsS_SCI_LC_Receive_States_RECEIVING_LC_REPORTS Then


            'Check trigger events of its own automation
            If ReportedLocalRequestState = LocalRequestState.LocalRequestToDeactivateTheLevelCrossing Then
                RtsNotify(Me, NotifyEnum.Action, "ef74e215-fe4e-4a60-9d17-c54dc4493d2d", 0, NullString)
                Me.d8out_Msg_Local_Request.SetValue("Local request to deactivate the level crossing")
                Me.t8out_Msg_Local_Request.SetValue(True)
                RetValue = True
                Exit Sub
            ElseIf ReportedLocalRequestState = LocalRequestState.LocalRequestToActivateTheLevelCrossing Then
                RtsNotify(Me, NotifyEnum.Action, "0c10150c-87b9-4977-9ee5-a4bc4085b3de", 0, NullString)
                Me.d8out_Msg_Local_Request.SetValue("Local request to activate the level crossing")
                Me.t8out_Msg_Local_Request.SetValue(True)
                RetValue = True
                Exit Sub
            End If


        End If

        RetValue = False
    End Sub

    ''' <summary>
    ''' Two obstacle states map to fixed texts on d91 with a pulse on t91; any other value writes
    ''' nothing.
    ''' </summary>
    Private Sub RtsMsg_Obstacle_Detection_In_S_SCI_LC_Receive(ByRef RetValue As Boolean, ByVal ReportedObstacleDetectionStatusState As ObstacleDetectionStatusState)

        'Body of message
        If RtsCurrent_S_SCI_LC_Receive = RtsS_SCI_LC_Receive_States.RtsS_SCI_LC_Receive_States_RECEIVING_LC_REPORTS Then


            'Check trigger events of its own automation
            If ReportedObstacleDetectionStatusState = ObstacleDetectionStatusState.NoObstacleInTheConflictArea Then
                RtsNotify(Me, NotifyEnum.Action, "8b732baa-fe00-4396-bb6d-5c8974ca2e2e", 0, NullString)
                Me.d91out_Msg_Obstacle_Detection_Status.SetValue("No obstacle in the conflict area")
                Me.t91out_Msg_Obstacle_Detection_Status.SetValue(True)
                RetValue = True
                Exit Sub
            ElseIf ReportedObstacleDetectionStatusState = ObstacleDetectionStatusState.ObstacleInTheConflictArea Then
                RtsNotify(Me, NotifyEnum.Action, "0b7ff0f5-71dc-4024-8635-d4315bb8847f", 0, NullString)
                Me.d91out_Msg_Obstacle_Detection_Status.SetValue("Obstacle detected in the conflict area")
                Me.t91out_Msg_Obstacle_Detection_Status.SetValue(True)
                RetValue = True
                Exit Sub
            End If


        End If

        RetValue = False
    End Sub


    ''' <summary>
    ''' Called from RtsExit_RECEIVING_LC_REPORTS, so a state that is left is also recorded as
    ''' operated for the current change-event run.
    ''' </summary>
    Private Sub RtsExitSSOf_RECEIVING_LC_REPORTS()

        'Is it necessary to change the search string to produce less garbage?
        If Not OperatedStates.Contains("a7cf7c43-e0a9-4f8e-8a1d-bced6ae476ea|") Then
            OperatedStates += "a7cf7c43-e0a9-4f8e-8a1d-bced6ae476ea|"
        End If

    End Sub

    'Step operation
    ''' <param name="NewCurrentTime">[in] The current system time [out] No return value</param>
    ''' <param name="TTL">[in] The time advance covered by the operation [out] The accepted value or the proposed correction</param>
    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)

        ' The incoming TTL is ignored and replaced by this fixed maximum on every step.
        Dim MyMaximumTTL As Duration

        'Fixed Time Mode
        MyMaximumTTL = 10000

        'Associate new current time 
        CurrentTime = NewCurrentTime

        'Tell the framework what I can accept
        TTL = MyMaximumTTL

    End Sub

    'Execution Step: SMQueueStep
    ''' <param name="CurrentTime">[in] The current system time [out] No return value</param>
    ''' <param name="TTL">[in] The time advance covered by the operation [out] The accepted value or the proposed correction</param>
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)

        'Allow real time
        If Not SMStarted Then
            ' Runs only on the first queue step: the completion loop takes the machine from NotIn
            ' into RECEIVING_LC_REPORTS before the queue is drained, so the first queued messages
            ' already pass the state guard. The order afterwards is dispatch, SMStep, then the
            ' change-event pass, which clears OperatedStates, runs one completion pass and repeats
            ' masking while DecrementInPorts reports True.
            Dim RetValue As Boolean = True

            'Continue until stable
            While RetValue
                RtsRunToCompletion(RetValue)
            End While

            'Start operating
            SMStarted = True
        End If

        'Dispatch queue, empty content
        Me.GetQueue.DispatchAllExisting(Me)

        'Perform the evolution step(s)
        SMStep(CurrentTime, TTL)

        'Run change events
        RunChangeEvents()

    End Sub

    'Run change events (and related operations)
    Public Sub RunChangeEvents()

        'ChangeEvents: ChangeEventsDriver (Kill infinite loops at design time)
        Dim RetValue As Boolean = False

        'Empty operated states
        OperatedStates = ""

        'First run (only change events)
        RtsRunToCompletion(RetValue, ChangeEventsActive:=True)

        'Until stable
        While DecrementInPorts()

            'Block event storing (block changed inputs notification)
            MaskInPorts(True)

            'Enable event storing (enable changed inputs notification)
            MaskInPorts(False)

        End While

    End Sub

    'Trigger recognition algorithm
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean

        'Answer
        Dim RetValue As Boolean = False

        ' A state already recorded in OperatedStates during this change-event run cannot fire
        ' again until RunChangeEvents clears the string.
        If ChangeEventActive Then

            'Is the state relevant for jump?
            'Is necessary change the search string to produce less garbage?
            If Not OperatedStates.Contains(ThisState + "|") Then

                'If state is active (check direct expression value)
                If ExprValue Then

                    'Trigger on false --> true transition
                    RetValue = True

                End If
            End If
        End If

        ' Example: ChangeEventActive True, ThisState "X", OperatedStates "Y|", ExprValue True
        ' gives True; if OperatedStates held "X|", the result would be False. Unlike EvalTrigger,
        ' the previous expression value is not consulted.
        SenseTrigger = RetValue

    End Function

    'Additional class methods defined in every generated model
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean

        'Answer
        Dim RetValue As Boolean = False

        '(backward compatibility < v1.40 in block side-effect)
        If ExprValue And Not LastExprValue Then

            'Trigger on false --> true transition
            RetValue = True

        End If

        ' Fires only on a rising edge: (True, False) gives True, while (True, True), (False, True)
        ' and (False, False) give False.
        EvalTrigger = RetValue

    End Function

    ''' <summary>
    ''' Drives the while loop in RunChangeEvents, which keeps going as long as either input port
    ''' reports True.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean

        'Answer
        Dim RetValue As Boolean = False

        'Decrement and test variables with Read-Prevent-Write behavior
        RetValue = RetValue Or d50in_PDI_Connection_State.Decrement
        ' VB's Or does not short-circuit, so both ports are decremented on every call even when
        ' the first already returned True.
        RetValue = RetValue Or P2in.Decrement

        'Answer the test result
        DecrementInPorts = RetValue

    End Function

    'Mask input variables
    ''' <param name="What">True disables InPort change event storing, False enables it</param>
    Public Sub MaskInPorts(ByVal What As Boolean)

        'Mask all the Read-Prevent-Write variables in input (block incoming events on them)
        d50in_PDI_Connection_State.Mask(What)
        ' Called with True and then False inside each loop pass of RunChangeEvents, so both ports
        ' are blocked and then re-enabled together.
        P2in.Mask(What)

    End Sub

    'Retrieve the queue
    ''' <returns>The queue</returns>
    Public Overridable Overloads Function GetQueue() As SMQueue Implements SMQueued.GetQueue
        ' Returns the same queue instance for the whole life of the object.
        Return TheQueue
    End Function

    ''' <summary>
    ''' Turns each queued message into a direct call on the owning machine; each call takes RtsBusy
    ''' inside the public handler.
    ''' </summary>
    Protected Class S_SCI_LC_ReceiveSMQueue
        Inherits SMQueue

        'Override message dispatching vector executing the proper message handler
        ''' <param name="Target">[in] target object [out] No return value</param>
        ''' <param name="Msg">[in] the message to be dispatched [out] No return value</param>
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)

            ' Implicit narrowing cast; a target that is not this class throws InvalidCastException
            ' at this line.
            Dim TheTarget As S_SCI_LC_Receive = Target

            ' Recorded before the Select, so it is updated even for message ids that match no
            ' case.
            TheTarget.Sender = Msg.GetSender

            ' An id that matches none of the cases is dropped with no handler called.
            Select Case Msg.GetId

                ' Each case casts the message to its concrete type and passes its fields unchanged
                ' to the public handler of the same report.
                Case Msg_Detection_Element_Status.Id
                    Dim TheMsg As Msg_Detection_Element_Status = Msg

                    TheTarget.RtsMsg_Detection_Element_Status(TheMsg.ReportedDetectionElementStatusState)

                Case Msg_LC_Failure_Status.Id
                    Dim TheMsg As Msg_LC_Failure_Status = Msg

                    TheTarget.RtsMsg_LC_Failure_Status(TheMsg.ReportedNonCriticalFailureState, TheMsg.ReportedCriticalFailureState)

                Case Msg_LC_Functional_Status.Id
                    Dim TheMsg As Msg_LC_Functional_Status = Msg

                    TheTarget.RtsMsg_LC_Functional_Status(TheMsg.ReportedActivationlStatusState)

                Case Msg_LC_Monitoring_Status.Id
                    Dim TheMsg As Msg_LC_Monitoring_Status = Msg

                    TheTarget.RtsMsg_LC_Monitoring_Status(TheMsg.ReportedTimeOverrunState, TheMsg.ReportedChangedMonitoringParameter)

                Case Msg_Local_Operation_Handover.Id
                    Dim TheMsg As Msg_Local_Operation_Handover = Msg

                    TheTarget.RtsMsg_Local_Operation_Handover(TheMsg.ReportedLocalOperationHandoverState)

                Case Msg_Local_Request.Id
                    Dim TheMsg As Msg_Local_Request = Msg

                    TheTarget.RtsMsg_Local_Request(TheMsg.ReportedLocalRequestState)

                Case Msg_Obstacle_Detection_Status.Id
                    Dim TheMsg As Msg_Obstacle_Detection_Status = Msg

                    TheTarget.RtsMsg_Obstacle_Detection(TheMsg.ReportedObstacleDetectionStatusState)

            End Select

        End Sub

    End Class

    ''' <summary>
    ''' Adds nothing to TypeConverterBase; the attribute callbacks above call the base's shared
    ''' conversion methods directly.
    ''' </summary>
    Public Class TypeConverter
        Inherits TypeConverterBase
    End Class

End Class
End Namespace
