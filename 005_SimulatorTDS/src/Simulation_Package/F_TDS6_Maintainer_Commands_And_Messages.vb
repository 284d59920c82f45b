' Simulates a maintainer command-and-message function as a two-state machine. After startup it
' sits in RECEIVING_COMMANDS_AND_REPORT_MESSAGES, where it turns rising edges on pulsed inputs
' into request events on p90out. It also turns queued Report_Command_Rejected messages into a
' reason string and a pulse on the D36/T36 outputs. Each SMQueueStep performs the one-time default
' entry, drains the message queue, records the time in SMStep and finally runs RunChangeEvents.
' Edge detection leaves pending flags in the ChgFlg fields, and RtsRunToCompletion consumes them
' one per call in a fixed priority order, while OperatedStates lists states entered or exited
' since it was last cleared and blocks triggers for them.
Option Strict Off
Option Explicit On
Imports SMSupport
Imports SMSupport.RtsBase
Imports SMSupport.TypeConverterBase
Imports SimSupport
Imports SimSupport.SimPrimitives

Imports Simulation_Package.Time
Imports System.Drawing
Imports sysconv
Imports SySimFWK
Imports System.ComponentModel
Imports EULYNX_Profile
Imports EULYNX_Profile.Data_Types

Namespace Simulation_Package
<ToolboxItemAttribute(False)>Partial Public Class F_TDS6_Maintainer_Commands_And_Messages : Implements SMQueued

    ''' <summary>
    ''' The machine starts in the NotIn value, set by SMGInitialize, and the first run-to-completion
    ''' pass moves it to RECEIVING_COMMANDS_AND_REPORT_MESSAGES.
    ''' </summary>
    Enum RtsF_TDS6_Maintainer_Commands_And_Messages_States
        RtsF_TDS6_Maintainer_Commands_And_Messages_States_RECEIVING_COMMANDS_AND_REPORT_MESSAGES
        RtsF_TDS6_Maintainer_Commands_And_Messages_States_NotIn_F_TDS6_Maintainer_Commands_And_Messages
    End Enum

    Dim RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages As RtsF_TDS6_Maintainer_Commands_And_Messages_States
    ''' <summary>
    ''' Semaphore held during initialization and while a queued message is handled together with its
    ''' follow-up run-to-completion loop; SMGInitialize creates it before locking it for the first
    ''' time.
    ''' </summary>
    Dim RtsBusy As RtsSemaphore
    ''' <summary>
    ''' Each ChgFlgLastN keeps its port's value from the previous RunChangeEvents and each ChgFlgN
    ''' holds a pending rising edge; pairs 3 and 2 both track T35in_FC, pair 1 tracks T34in_DRFC and
    ''' pair 4 tracks T41in_Visual_Sweeping_Confirmed.
    ''' </summary>
    Dim ChgFlgLast3 As Boolean : Dim ChgFlg3 As Boolean
    Dim ChgFlgLast2 As Boolean : Dim ChgFlg2 As Boolean
    Dim ChgFlgLast1 As Boolean : Dim ChgFlg1 As Boolean
    Dim ChgFlgLast4 As Boolean : Dim ChgFlg4 As Boolean

    Const TickDivider As Single = 5 / 100
    Dim CurrentTime As SMSupport.Time

    ''' <summary>
    ''' Pipe-terminated list of state ids entered or exited since it was last cleared; SenseTrigger
    ''' refuses to fire for a state listed here, and RunChangeEvents empties it before each pass.
    ''' </summary>
    Dim OperatedStates As String = ""
    Dim SMStarted As Boolean
    ''' <summary>
    ''' Sender of the message being dispatched, set by DispatchOne just before the handler runs.
    ''' </summary>
    Protected Sender As Object


#Region " Message Queue "

    ''' <summary>
    ''' Drained once per SMQueueStep through GetQueue; its DispatchOne routes each message by id.
    ''' </summary>
    Dim TheQueue As F_TDS6_Maintainer_Commands_And_MessagesSMQueue = New F_TDS6_Maintainer_Commands_And_MessagesSMQueue
    Protected Class F_TDS6_Maintainer_Commands_And_MessagesSMQueue : Inherits SMSupport.SMQueue

        Overrides Sub DispatchOne(Target As SMQueued, Msg As SMMessage)
            Dim TargetSM As F_TDS6_Maintainer_Commands_And_Messages = CType(Target, F_TDS6_Maintainer_Commands_And_Messages)
            TargetSM.Sender = Msg.GetSender() 'copy sender info for Rts routines
            Dim idx As Integer = Msg.GetId()
            ' Only id 52 is handled; a message with any other id is consumed without effect.
            Select Case idx
                Case 52      ' Report_Command_Rejected
                    Dim TMsg As Report_Command_Rejected = CType(Msg, Report_Command_Rejected)
                    TargetSM.RtsReport_Command_Rejected(TMsg.ReportedReasonForRejection)
            End Select
        End Sub

    End Class

#End Region

#Region " Type Converter Class "

    Public Class TypeConverter : Inherits TypeConverterBase
    End Class

#End Region

#Region " Ports "

    ''' <summary>
    ''' Receives the Request_* events raised by the change-event transitions, with
    ''' SourceOfCommand.Maintainer wherever the request takes a source.
    ''' </summary>
    Protected p90out As OOutputPort(Of Request_Commands)

    ''' <summary>
    ''' Pulsed input whose rising edge becomes an FC request; which request is sent depends on
    ''' D35in_Mode_Of_FC.
    ''' </summary>
    Protected T35in_FC As OInputPort(Of PulsedIn)

    ''' <summary>
    ''' Latched mode string compared with "FC-C" and "FC-U" when a T35in_FC edge is handled; any
    ''' other value lets the edge pass without a request.
    ''' </summary>
    Protected D35in_Mode_Of_FC As OInputPort(Of String)

    Protected T34in_DRFC As OInputPort(Of PulsedIn)

    ''' <summary>
    ''' Written with "Technical" or "Operational" by the rejection handler, together with True on
    ''' T36out_Command_Rejected.
    ''' </summary>
    Protected D36out_Command_Rejected As OOutputPort(Of String)

    ''' <summary>
    ''' Takes part here only in DecrementInPorts and MaskInPorts; its value is not read in this
    ''' class.
    ''' </summary>
    Protected p71in As OInputPort(Of Request_Command_Rejected_Maintainer)

    Protected T36out_Command_Rejected As OOutputPort(Of PulsedOut)

    Protected T41in_Visual_Sweeping_Confirmed As OInputPort(Of PulsedIn)

#End Region

#Region " Variables "

    ''' <summary>
    ''' Told through EnterState about each entry into RECEIVING_COMMANDS_AND_REPORT_MESSAGES, with
    ''' the state's id and name.
    ''' </summary>
    Private WithEvents SimCore As OSimDeviceCore

#End Region

End Class

#Region " Semantic Router Partial Class "

Partial Public Class F_TDS6_Maintainer_Commands_And_Messages : Implements SMQueued

    ''' <summary>
    ''' Performs at most one transition per call and reports through RetValue whether one happened,
    ''' so callers loop until it returns False. In RECEIVING_COMMANDS_AND_REPORT_MESSAGES it checks
    ''' pending edges in the order visual sweeping, FC with mode FC-C, FC with mode FC-U, DRFC; the
    ''' first that fires sends its request, clears its flag and returns True. From NotIn it takes
    ''' the default entry instead. Edge flags only count when ChangeEventsActive is True, so
    ''' message-driven loops cannot fire them.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ChangeEventsActive As Boolean = False)

        Dim ThisState As String = Nothing
        If RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages = RtsF_TDS6_Maintainer_Commands_And_Messages_States.RtsF_TDS6_Maintainer_Commands_And_Messages_States_RECEIVING_COMMANDS_AND_REPORT_MESSAGES Then
            ' State = RECEIVING_COMMANDS_AND_REPORT_MESSAGES
            ThisState = "c026592e-62f6-489f-b1a9-22f0ca80c329"
            If SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState) Then
                RtsNotify(Me, NotifyEnum.NotifyTransition, "e7834fb0-3ae0-48e1-8d3a-e0fa6649974f", 0, NullString)
                p90out.SendEvent(New Request_Visual_Sweeping_Confirmation) ' Request_Visual_Sweeping_Confirmation NULL
                ' Clearing the flag stops the same edge from firing again on the next call within
                ' this step.
                ChgFlg4 = False
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages = RtsF_TDS6_Maintainer_Commands_And_Messages_States.RtsF_TDS6_Maintainer_Commands_And_Messages_States_RECEIVING_COMMANDS_AND_REPORT_MESSAGES Then
            ' State = RECEIVING_COMMANDS_AND_REPORT_MESSAGES
            ThisState = "c026592e-62f6-489f-b1a9-22f0ca80c329"
            ' This branch and the FC-U branch below watch the same T35in_FC edge; the latched mode
            ' decides which request is sent, and at most one of them can match.
            If D35in_Mode_Of_FC.GetLatchedValue() = "FC-C" And SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState) Then
                RtsNotify(Me, NotifyEnum.NotifyTransition, "2a9b9459-2396-4e27-8650-a0ecfe0aad18", 0, NullString)
                p90out.SendEvent(New Request_FC_C(SourceOfCommand.Maintainer)) ' Request_FC_C SourceOfCommand
                ChgFlg3 = False
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages = RtsF_TDS6_Maintainer_Commands_And_Messages_States.RtsF_TDS6_Maintainer_Commands_And_Messages_States_RECEIVING_COMMANDS_AND_REPORT_MESSAGES Then
            ' State = RECEIVING_COMMANDS_AND_REPORT_MESSAGES
            ThisState = "c026592e-62f6-489f-b1a9-22f0ca80c329"
            If D35in_Mode_Of_FC.GetLatchedValue() = "FC-U" And SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState) Then
                RtsNotify(Me, NotifyEnum.NotifyTransition, "389cf19f-30c0-4c8f-91d5-dea64bcee40a", 0, NullString)
                p90out.SendEvent(New Request_FC_U(SourceOfCommand.Maintainer)) ' Request_FC_U SourceOfCommand
                ChgFlg2 = False
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages = RtsF_TDS6_Maintainer_Commands_And_Messages_States.RtsF_TDS6_Maintainer_Commands_And_Messages_States_RECEIVING_COMMANDS_AND_REPORT_MESSAGES Then
            ' State = RECEIVING_COMMANDS_AND_REPORT_MESSAGES
            ThisState = "c026592e-62f6-489f-b1a9-22f0ca80c329"
            If SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState) Then
                RtsNotify(Me, NotifyEnum.NotifyTransition, "a1814de1-ada4-4ee2-b6bc-86ac97977171", 0, NullString)
                p90out.SendEvent(New Request_DRFC(SourceOfCommand.Maintainer)) ' Request_DRFC SourceOfCommand
                ChgFlg1 = False
                RetValue = True
                Exit Sub
            End If
        End If
        ' Default entry: the initial pseudo-state is reported as entered and exited, then the
        ' default transition is reported, before the real state is entered. RetValue is True, so
        ' the caller calls again and can process triggers in the new state.
        If RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages = RtsF_TDS6_Maintainer_Commands_And_Messages_States.RtsF_TDS6_Maintainer_Commands_And_Messages_States_NotIn_F_TDS6_Maintainer_Commands_And_Messages Then
            ThisState = "47b2421f-1186-4d69-ab74-0e7c1fab57af"
            RtsNotify(Me, NotifyEnum.NotifyEnterState, "47b2421f-1186-4d69-ab74-0e7c1fab57af", 0, NullString)
            RtsNotify(Me, NotifyEnum.NotifyExitState, "47b2421f-1186-4d69-ab74-0e7c1fab57af", 0, NullString)
            'enter default state RECEIVING_COMMANDS_AND_REPORT_MESSAGES
            RtsNotify(Me, NotifyEnum.NotifyTransition, "ec0176fd-ced2-4dd0-a9e0-07176d8fad35", 0, NullString)
            RtsEnter_RECEIVING_COMMANDS_AND_REPORT_MESSAGES()
            RetValue = True
        Else
            ' Reached in RECEIVING_COMMANDS_AND_REPORT_MESSAGES when nothing is able to fire,
            ' which ends the caller's loop.
            RetValue = False
        End If
    End Sub


    ''' <summary>
    ''' Sets the model id, initializes the simulation support and reports the initial state along
    ''' with the event and attribute callbacks. Under the new semaphore it then puts the machine in
    ''' NotIn, so the first run-to-completion pass performs the default entry. The semaphore must be
    ''' created before it is locked here.
    ''' </summary>
    Public Sub SMGInitialize(Optional SingleStep As Boolean = False)
        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")

        SimInitialize()

        CurrentTime = Nothing
        RtsNotifySynchronous(Me, NotifyEnum.NotifyInitialState, "7761d007-74c7-46ce-9ae9-7e2f8227858e", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)

        ' Creating the Semaphores
        RtsCreateSemaphore(RtsBusy)

        ' Entering FSM:
        RtsLock(RtsBusy)

        ' initialization of instance variables
        ' before syncing the state attributes
        ' override operation minit if defined in class F_TDS6_Maintainer_Commands_And_Messages 
        RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages = RtsF_TDS6_Maintainer_Commands_And_Messages_States.RtsF_TDS6_Maintainer_Commands_And_Messages_States_NotIn_F_TDS6_Maintainer_Commands_And_Messages


        ' initialization of instance variables
        ' after state attributes being set
        ' override operation finit (or a user-defined operation with stereotype "init") if defined in class F_TDS6_Maintainer_Commands_And_Messages 

        RtsUnlock(RtsBusy)

    End Sub

    ''' <summary>
    ''' Only unregisters the instance; no state exit is performed.
    ''' </summary>
    Public Sub SMGTerminate()

        ' finalization of instance variables
        ' before exiting the current states
        ' override operation fterm or a user-defined operation with stereotype "term" if defined in class F_TDS6_Maintainer_Commands_And_Messages 


        RtsUnregister(Me)
    End Sub

    ''' <summary>
    ''' Records the state id once, sends the enter notification and tells SimCore, and only then
    ''' sets the current-state field. The trailing "|" marks where the id ends for the Contains
    ''' checks.
    ''' </summary>
    Private Sub RtsEnter_RECEIVING_COMMANDS_AND_REPORT_MESSAGES()

        If OperatedStates.Contains("c026592e-62f6-489f-b1a9-22f0ca80c329|") = False Then OperatedStates = OperatedStates & "c026592e-62f6-489f-b1a9-22f0ca80c329|"

        RtsNotify(Me, NotifyEnum.NotifyEnterState, "c026592e-62f6-489f-b1a9-22f0ca80c329", 0, NullString)
        SimCore.EnterState("c026592e-62f6-489f-b1a9-22f0ca80c329", "RECEIVING_COMMANDS_AND_REPORT_MESSAGES")

        RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages = RtsF_TDS6_Maintainer_Commands_And_Messages_States.RtsF_TDS6_Maintainer_Commands_And_Messages_States_RECEIVING_COMMANDS_AND_REPORT_MESSAGES

    End Sub

    ''' <summary>
    ''' Acts only while RECEIVING_COMMANDS_AND_REPORT_MESSAGES is current: it sends the exit
    ''' notification and records the id in OperatedStates, but leaves the current-state field
    ''' unchanged.
    ''' </summary>
    Private Sub RtsExit_RECEIVING_COMMANDS_AND_REPORT_MESSAGES()
        If RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages = RtsF_TDS6_Maintainer_Commands_And_Messages_States.RtsF_TDS6_Maintainer_Commands_And_Messages_States_RECEIVING_COMMANDS_AND_REPORT_MESSAGES Then
            RtsNotify(Me, NotifyEnum.NotifyExitState, "c026592e-62f6-489f-b1a9-22f0ca80c329", 0, NullString)
            RtsExitSSOf_RECEIVING_COMMANDS_AND_REPORT_MESSAGES()
        End If

    End Sub

    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_TDS6_Maintainer_Commands_And_Messages)
    End Sub

    ''' <summary>
    ''' Answers attribute queries by name. The state field and the semaphore are converted to text
    ''' in Value, with the converter's result in RetValue. "$ClassID", "$Model" and
    ''' "$AttributeNames" fill Value directly and leave RetValue 0. The names list starts with its
    ''' count, e.g. "4|RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages|RtsBusy|...". An unknown
    ''' name leaves Value untouched and RetValue 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, buflen As Integer, ByRef pInstance As F_TDS6_Maintainer_Commands_And_Messages)
        Dim _RetValue As Integer

        If (Name = "RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages") Then _RetValue = ConvertToString(Value, pInstance.RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages, "RtsF_TDS6_Maintainer_Commands_And_Messages_States")
        If (Name = "RtsBusy") Then _RetValue = ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        If Name = "RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages" Then _RetValue = ConvertToString(Value, pInstance.RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages, "RtsF_TDS6_Maintainer_Commands_And_Messages_States")
        If (Name = "RtsBusy") Then _RetValue = ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        If (Name = "$ClassID") Then Value = "7761d007-74c7-46ce-9ae9-7e2f8227858e"
        If (Name = "$Model") Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        If Name = "$AttributeNames" Then
            Value = "4"
            Value = Value & "|" & "RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages"
            Value = Value & "|" & "RtsBusy"
            Value = Value & "|" & "RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages"
            Value = Value & "|" & "RtsBusy"
        End If

        RetValue = _RetValue
    End Sub

    ''' <summary>
    ''' Counterpart for writes: converts Value back into the state field or the semaphore; any other
    ''' name changes nothing and returns 0.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_TDS6_Maintainer_Commands_And_Messages)
        Dim _RetValue As Integer

        If (Name = "RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages") Then _RetValue = ConvertFromString(pInstance.RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages, Value, "RtsF_TDS6_Maintainer_Commands_And_Messages_States", GetType(RtsF_TDS6_Maintainer_Commands_And_Messages_States))
        If (Name = "RtsBusy") Then _RetValue = ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))

        RetValue = _RetValue
    End Sub

    ''' <summary>
    ''' Entry point for a queued Report_Command_Rejected: handles the message under the lock, then
    ''' runs run-to-completion until nothing fires, so the whole reaction finishes before another
    ''' caller can take RtsBusy.
    ''' </summary>
    Sub RtsReport_Command_Rejected(ReportedReasonForRejection As ReasonForRejection)
        Dim _RetValue As Boolean

        'While an operation is running any immediate triggers are delayed until the method has either completed or delayed by calling Rts_Delay.
        RtsLock(RtsBusy)
        RtsReport_Command_Rejected_In_F_TDS6_Maintainer_Commands_And_Messages(_RetValue, ReportedReasonForRejection)
        ' The handler's result is overwritten so the loop always runs at least once. With change
        ' events inactive, only the default entry from NotIn can fire here, for example when the
        ' machine has not yet left NotIn.
        _RetValue = True
        While _RetValue
            'Run all immediate triggers until they are no longer able to trigger
            RtsRunToCompletion(_RetValue)
        End While
        RtsUnlock(RtsBusy)

    End Sub

    Private Sub RtsReport_Command_Rejected_In_F_TDS6_Maintainer_Commands_And_Messages(ByRef RetValue As Boolean, ReportedReasonForRejection As ReasonForRejection)

        ' A rejection is reported only while RECEIVING_COMMANDS_AND_REPORT_MESSAGES is current; in
        ' NotIn it is dropped.
        If F_TDS6_Maintainer_Commands_And_Messages.RtsF_TDS6_Maintainer_Commands_And_Messages_States.RtsF_TDS6_Maintainer_Commands_And_Messages_States_RECEIVING_COMMANDS_AND_REPORT_MESSAGES = _
           RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages Then
            If ReportedReasonForRejection = ReasonForRejection.Technical Then
                RtsNotify(Me, NotifyEnum.NotifyTransition, "a8b043d4-f927-4ad2-a0e9-90411227a954", 0, NullString)
                ' The reason text goes to D36out and T36out is set True; the state does not
                ' change, so later rejections are handled the same way.
                D36out_Command_Rejected.SetValue("Technical")
                T36out_Command_Rejected.SetValue(True)
                RetValue = True
                Exit Sub
            ElseIf ReportedReasonForRejection = ReasonForRejection.Operational Then
                RtsNotify(Me, NotifyEnum.NotifyTransition, "71a9a4fc-dc9b-4039-b44b-e4e50d6b1c1e", 0, NullString)
                D36out_Command_Rejected.SetValue("Operational")
                T36out_Command_Rejected.SetValue(True)
                RetValue = True
                Exit Sub
            End If
        End If

        ' Any other reason, or the wrong state, produces no output and returns False.
        RetValue = False
    End Sub

    ''' <summary>
    ''' Records the state id in OperatedStates in the same way as the entry routine.
    ''' </summary>
    Private Sub RtsExitSSOf_RECEIVING_COMMANDS_AND_REPORT_MESSAGES()

        If OperatedStates.Contains("c026592e-62f6-489f-b1a9-22f0ca80c329|") = False Then OperatedStates = OperatedStates & "c026592e-62f6-489f-b1a9-22f0ca80c329|"
    End Sub

    ''' <summary>
    ''' Stores the step's time and asks for the next step after a fixed duration of 10000, whatever
    ''' the input.
    ''' </summary>
    Public Sub SMStep(NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        Dim AdvancementDuration As SMSupport.Duration = 10000

        CurrentTime = NewCurrentTime

        TTL = AdvancementDuration
    End Sub


    Public Sub SMQueueStep(CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        ' Runs once: the loop performs the default entry on the first pass and stops when the
        ' second pass finds nothing to fire, so the machine is in its working state before any
        ' queued message is dispatched.
        If (SMStarted = False) Then
            Dim Result As Boolean
            Result = True
            While Result
                'Run run to completion until no more triggers enabled
                RtsRunToCompletion(Result)
            End While
            SMStarted = True
        End If

        'Dequeue ALL the messages from the SM queue
        Me.GetQueue().DispatchAllExisting(Me)

        'Run a single step of the State machine
        SMStep(CurrentTime, TTL)
        ' Edges are evaluated last, after the queued messages and the time update.
        RunChangeEvents()
    End Sub

#Region " ChangeEvents "
    ''' <summary>
    ''' Turns rising edges on the pulsed inputs into pending flags and fires them, then replays
    ''' edges one at a time while the input ports still report values to decrement.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim Result As Boolean
        Dim Port3 As Boolean = T35in_FC.GetLatchedValue()
        ChgFlg3 = EvalTrigger(Port3, ChgFlgLast3)
        Dim Port2 As Boolean = T35in_FC.GetLatchedValue()
        ChgFlg2 = EvalTrigger(Port2, ChgFlgLast2)
        Dim Port1 As Boolean = T34in_DRFC.GetLatchedValue()
        ChgFlg1 = EvalTrigger(Port1, ChgFlgLast1)
        Dim Port4 As Boolean = T41in_Visual_Sweeping_Confirmed.GetLatchedValue()
        ChgFlg4 = EvalTrigger(Port4, ChgFlgLast4)
        ' The edges of this step, kept for the replay below: each pass clears the flag it fires.
        Dim Port3trig As Boolean = ChgFlg3 'firedtrigger
        Dim Port2trig As Boolean = ChgFlg2 'firedtrigger
        Dim Port1trig As Boolean = ChgFlg1 'firedtrigger
        Dim Port4trig As Boolean = ChgFlg4 'firedtrigger
        OperatedStates = ""
        'Run run to completion until no more triggers enabled
        RtsRunToCompletion(Result, True)
        RtsRunToCompletion(Result, True)
        RtsRunToCompletion(Result, True)
        RtsRunToCompletion(Result, True)
        ' The current values become the baseline for the next step's edge detection.
        ChgFlgLast3 = Port3
        ChgFlgLast2 = Port2
        ChgFlgLast1 = Port1
        ChgFlgLast4 = Port4

        'Check for multiple simultaneous changes
        'While at least once 
        While DecrementInPorts()
            MaskInPorts(True)
            Dim Port3m As Boolean = T35in_FC.GetLatchedValue()
            Dim Port2m As Boolean = T35in_FC.GetLatchedValue()
            Dim Port1m As Boolean = T34in_DRFC.GetLatchedValue()
            Dim Port4m As Boolean = T41in_Visual_Sweeping_Confirmed.GetLatchedValue()
            'Mask the ports that have unstable values

            MaskInPorts(False)

            Dim Port3n As Boolean = T35in_FC.GetLatchedValue()
            Dim Port2n As Boolean = T35in_FC.GetLatchedValue()
            Dim Port1n As Boolean = T34in_DRFC.GetLatchedValue()
            Dim Port4n As Boolean = T41in_Visual_Sweeping_Confirmed.GetLatchedValue()
            If Port3trig And Port3n And Not Port3m Then
                'If a port was stable during the second evaluation
                'And was different to the original value 
                'And the same as a second time
                ' fire the trigger
                ChgFlg3 = True
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(Result, True)
            End If

            If Port2trig And Port2n And Not Port2m Then
                'If a port was stable during the second evaluation
                'And was different to the original value 
                'And the same as a second time
                ' fire the trigger
                ChgFlg3 = False
                ChgFlg2 = True
                ChgFlg1 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(Result, True)
            End If

            If Port1trig And Port1n And Not Port1m Then
                'If a port was stable during the second evaluation
                'And was different to the original value 
                'And the same as a second time
                ' fire the trigger
                ChgFlg3 = False
                ChgFlg2 = False
                ChgFlg1 = True
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(Result, True)
            End If
            If Port4trig And Port4n And Not Port4m Then
                'If a port was stable during the second evaluation
                'And was different to the original value 
                'And the same as a second time
                ' fire the trigger
                ChgFlg3 = False
                ChgFlg2 = False
                ChgFlg1 = False
                ChgFlg4 = True
                OperatedStates = ""
                RtsRunToCompletion(Result, True)
            End If
        End While
        ' No edge stays pending after the step, since the next RunChangeEvents recomputes every
        ' flag from the ports; an FC edge whose mode is neither FC-C nor FC-U is dropped here.
        ChgFlg3 = False
        ChgFlg2 = False
        ChgFlg1 = False
        ChgFlg4 = False
    End Sub

    ''' <summary>
    ''' Fires only when change events are active, the given state id is not in OperatedStates and
    ''' the flag passed in is True; with ChangeEventActive False it always returns False.
    ''' </summary>
    Private Function SenseTrigger(ExprValue As Boolean, ChangeEventActive As Boolean, ThisState As String) As Boolean
        SenseTrigger = False
        If ChangeEventActive = True Then
            'This trigger has already fired in this timestep so don't allow it to fire again
            If Not OperatedStates.Contains(ThisState & "|") Then
                'ExprValue is stable then fire the trigger 
                If ExprValue Then
                    SenseTrigger = True
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Rising-edge test: True only for a True value after a False one. False then True gives True,
    ''' while True then True, or True then False, gives False.
    ''' </summary>
    Public Function EvalTrigger(ExprValue As Boolean, LastExprValue As Boolean) As Boolean
        EvalTrigger = False
        If ExprValue And Not LastExprValue Then
            EvalTrigger = True
        End If
    End Function

    ''' <summary>
    ''' Uses Or rather than OrElse, so Decrement is called on every input port even after one has
    ''' returned True.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        DecrementInPorts = False
        DecrementInPorts = DecrementInPorts Or D35in_Mode_Of_FC.Decrement()
        DecrementInPorts = DecrementInPorts Or p71in.Decrement()
        DecrementInPorts = DecrementInPorts Or T34in_DRFC.Decrement()
        DecrementInPorts = DecrementInPorts Or T35in_FC.Decrement()
        DecrementInPorts = DecrementInPorts Or T41in_Visual_Sweeping_Confirmed.Decrement()
    End Function
    ''' <summary>
    ''' Applies the same mask setting to all five input ports; RunChangeEvents sets it True for one
    ''' read and back to False for the next.
    ''' </summary>
    Public Sub MaskInPorts(What As Boolean)
        D35in_Mode_Of_FC.Mask(What)
        p71in.Mask(What)
        T34in_DRFC.Mask(What)
        T35in_FC.Mask(What)
        T41in_Visual_Sweeping_Confirmed.Mask(What)
    End Sub
#End Region

    ''' <summary>
    ''' Returns the instance's own queue, which SMQueueStep drains each step.
    ''' </summary>
    Public Overridable Overloads Function GetQueue() As SMSupport.SMQueue Implements SMQueued.GetQueue
        Return TheQueue
    End Function
End Class

#End Region
End Namespace
