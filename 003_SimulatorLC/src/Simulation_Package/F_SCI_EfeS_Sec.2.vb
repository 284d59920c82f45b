' Simulates a connection-state machine for a PDI link. Three state variables hold the top state,
' the substate inside ACTIVE and the substate inside ESTABLISHING. Each transition runs exit
' notifications, then an action that sends messages or sets output ports, then an entry method
' that records the new state. Queued messages are dispatched by id to the public Rts handlers;
' each handler takes a lock, fires at most one message-driven transition, then loops
' RtsRunToCompletion. RunChangeEvents polls the input ports once per step and turns rising edges
' into change flags that RtsRunToCompletion consumes. SMGInitialize must run first; SMQueueStep
' then makes the initial transition on its first call, dispatches queued messages, advances the
' time and evaluates change events, in that order.
Imports SySimFWK
Imports SMSupport
Imports SimSupport
Imports EULYNX_Profile.Data_Types
Namespace Simulation_Package


''' <summary>
''' The top states are NOT_READY_FOR_PDI_NO_SCP, NOT_READY_FOR_PDI, READY_FOR_PDI_NO_SCP,
''' READY_FOR_PDI, ACTIVE and SUSPENDED. ACTIVE nests ESTABLISHING and ESTABLISHED, and ESTABLISHING
''' nests READY_FOR_INITIALISATION, SENDING_STATUS and VERSION_UNEQUAL. Each NO_SCP state is paired
''' with the state of the same name without the suffix. A rising edge on the SCP-established input
''' moves a NO_SCP state to its partner, and a rising edge on the SCP-terminated input moves it
''' back.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class F_SCI_EfeS_Sec
    Inherits SMSupport.SMQueued


    ' Declaration of RTS variables that represent the state of the
    ' State Machine.

    Private RtsCurrent_F_SCI_EfeS_Sec As RtsF_SCI_EfeS_Sec_States

    ''' <summary>
    ''' Substate within ACTIVE. It is reset to NotIn_ACTIVE whenever ACTIVE is left, so it is
    ''' meaningful only while the top state is ACTIVE.
    ''' </summary>
    Private RtsCurrent_ACTIVE As RtsF_SCI_EfeS_SecACTIVE_States

    ''' <summary>
    ''' Substate within ESTABLISHING. It is reset to NotIn_ESTABLISHING whenever ESTABLISHING is
    ''' left, including when ACTIVE as a whole is left.
    ''' </summary>
    Private RtsCurrent_ESTABLISHING As RtsF_SCI_EfeS_SecESTABLISHING_States

    ' Only one thread may enter this State Machine at the time
    Private RtsBusy As RtsSemaphore

    ' Declaration of auxiliary variables for change events

    Private ChgFlgLast2, ChgFlg2, ChgFlgLast4, ChgFlg4, ChgFlgLast7, _
         ChgFlg7, ChgFlgLast1, ChgFlg1, ChgFlgLast3, ChgFlg3, ChgFlgLast8, _
         ChgFlg8, ChgFlgLast5, ChgFlg5, ChgFlgLast6, ChgFlg6, ChgFlgLast9, _
         ChgFlg9 As Boolean

    Private Const TickDivider As Single = 0.05
    Private CurrentTime As SMSupport.Time

    ''' <summary>
    ''' Holds the ids of states entered or left during the current change-event pass, each followed
    ''' by a "|" so that Contains matches whole ids. RunChangeEvents clears it before each pass.
    ''' SenseTrigger consults it so that a state touched earlier in the same pass cannot be left
    ''' again by a change event.
    ''' </summary>
    Private OperatedStates As String = ""
    ''' <summary>
    ''' False until SMQueueStep has made the initial transition out of NotIn_F_SCI_EfeS_Sec. It is
    ''' set once and never cleared here.
    ''' </summary>
    Private SMStarted As Boolean

    ''' <summary>
    ''' Set by DispatchOne before the handler runs. It keeps the last sender after the handler
    ''' returns.
    ''' </summary>
    Protected Sender As Object


    ''' <summary>
    ''' Routes each dequeued message to the handler for its numeric id. The message is cast to its
    ''' concrete type so that parameters such as the close reason or the version can be passed on.
    ''' Ids that are not listed fall through the Select, so they cause no transition.
    ''' </summary>
    Protected Class F_SCI_EfeS_SecSMQueue
        Inherits SMQueue

        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim SMTarget As F_SCI_EfeS_Sec
            SMTarget = CType(Target, F_SCI_EfeS_Sec)
            ' The sender is recorded before the Select, so it is set before any handler runs, even
            ' for ids that match no case.
            SMTarget.Sender = Msg.GetSender
            Select Case Msg.GetId
                Case 18 ' Request Operator Close
                    Dim CastMessage As Cd_Close_PDI
                    CastMessage = CType(Msg, Cd_Close_PDI)
                    SMTarget.RtsCd_Close_PDI(CastMessage.RequestedCloseReason)
                Case 8 ' Request Operator Release for Maintenance
                    Dim CastMessage As Cd_Release_PDI_for_Maintenance
                    CastMessage = CType(Msg, Cd_Release_PDI_for_Maintenance)
                    SMTarget.RtsCd_Release_PDI_for_Maintenance()
                Case 3 ' Request Operator da PDI Not ready
                    Dim CastMessage As NotReady_For_PDI_Connection
                    CastMessage = CType(Msg, NotReady_For_PDI_Connection)
                    SMTarget.RtsNotReady_For_PDI_Connection()
                Case 19 ' Request Operator initialisation
                    Dim CastMessage As Cd_Initialisation_Request
                    CastMessage = CType(Msg, Cd_Initialisation_Request)
                    SMTarget.RtsCd_Initialisation_Request()
                Case 26 ' Reply operator state ready
                    Dim CastMessage As Status_Report_Completed
                    CastMessage = CType(Msg, Status_Report_Completed)
                    SMTarget.RtsStatus_Report_Completed()
                Case 35 ' Request Operator da pdi version check
                    Dim CastMessage As Cd_PDI_Version_Check
                    CastMessage = CType(Msg, Cd_PDI_Version_Check)
                    ' The handler stores this version in Mem_PDI_Version only when the machine is
                    ' in READY_FOR_PDI. It is then compared against the configured version when
                    ' ESTABLISHING is entered.
                    SMTarget.RtsCd_PDI_Version_Check(CastMessage.PDI_Version)
                Case 15 ' Request Operator da ready for pdi
                    Dim CastMessage As Ready_For_PDI_Connection
                    CastMessage = CType(Msg, Ready_For_PDI_Connection)
                    SMTarget.RtsReady_For_PDI_Connection()
            End Select
        End Sub


    End Class


    Public Class TypeConverter
        Inherits TypeConverterBase

    End Class ' TypeConverter

    ''' <summary>
    ''' Per-instance queue returned by GetQueue. SMQueueStep drains it each step through
    ''' DispatchAllExisting.
    ''' </summary>
    Private TheQueue As F_SCI_EfeS_SecSMQueue = New Simulation_Package.F_SCI_EfeS_Sec.F_SCI_EfeS_SecSMQueue


    ''' <summary>
    ''' Every Enter method reports its state id and qualified name here. Nested states use names
    ''' such as ACTIVE::ESTABLISHING::SENDING_STATUS.
    ''' </summary>
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' Receives the connection lifecycle messages: started, established, closed and released for
    ''' maintenance.
    ''' </summary>
    Protected p2inout As SySimFWK.OInputOutputPort(Of EST_SCI_GEN)


    ''' <summary>
    ''' Configured PDI version. cOp1_init latches it at start-up, and it is read again when
    ''' ESTABLISHING is entered to build the version-check message.
    ''' </summary>
    Protected D3in_Con_PDI_Version As SySimFWK.OInputPort(Of String)


    ''' <summary>
    ''' Checksum text passed along unchanged in each Msg_PDI_Version_Check.
    ''' </summary>
    Protected D4in_Con_Checksum_Data As SySimFWK.OInputPort(Of String)


    ''' <summary>
    ''' Pulsed error inputs. While the machine is ACTIVE, a rising edge on any of them closes the
    ''' connection with its own reset reason and close text.
    ''' </summary>
    Protected T20in_Protocol_Error As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

    Protected T21in_Formal_Telegram_Error As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

    Protected T22in_Content_Telegram_Error As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

    ''' <summary>
    ''' Every entry method except those of ACTIVE and ESTABLISHING sets this to the name of the
    ''' state entered. As a result, after each transition it names the innermost state.
    ''' </summary>
    Protected d50out_PDI_Connection_State As SySimFWK.OOutputPort(Of String)

    ''' <summary>
    ''' A rising edge moves either NO_SCP state to its partner without the suffix (change flags 8
    ''' and 6).
    ''' </summary>
    Protected T5in_SCP_Connection_Established As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

    ''' <summary>
    ''' This one input drives four change flags (1, 5, 7 and 9), one for each state it can leave:
    ''' ACTIVE, NOT_READY_FOR_PDI, READY_FOR_PDI and SUSPENDED.
    ''' </summary>
    Protected T10in_SCP_Connection_Terminated As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)


    Protected T12out_Terminate_SCP_Connection As SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

    ' Memory Attributes

    Private Mem_PDI_Version As String

    ''' <summary>
    ''' Receives the messages meant for the remote side: a reset with its reason, the version-check
    ''' result, the start and completion of initialisation, and PDI available or not available.
    ''' </summary>
    Protected P1inout As SySimFWK.OInputOutputPort(Of SCI_GEN)


    ''' <summary>
    ''' Only Start_Status_Report is sent here, on entry to SENDING_STATUS. The machine then waits
    ''' for Status_Report_Completed.
    ''' </summary>
    Protected p3inout As SySimFWK.OInputOutputPort(Of F_SCI_Specific)


    ''' <summary>
    ''' Text naming why the connection was closed. It is written on every transition from ACTIVE to
    ''' READY_FOR_PDI, but not on the SCP-terminated path or on the moves to SUSPENDED.
    ''' </summary>
    Protected d60out_PDI_Close_Reason As SySimFWK.OOutputPort(Of String)


    ''' <summary>
    ''' Runs once, in the initial transition, before NOT_READY_FOR_PDI_NO_SCP is entered, so
    ''' Mem_PDI_Version starts out as the configured version. A later version check in READY_FOR_PDI
    ''' overwrites it with the requested version.
    ''' </summary>
    Public Sub cOp1_init()


        Mem_PDI_Version = D3in_Con_PDI_Version.GetLatchedValue


    End Sub




    ''' <summary>
    ''' Tests completion and change-event transitions in a fixed order, takes at most one, and sets
    ''' RetValue True when it took one, so callers can loop. With ChangeEventsActive False (the
    ''' default used by the message handlers and by the first SMQueueStep), SenseTrigger rejects
    ''' every change flag. The only transition left is then the initial one out of
    ''' NotIn_F_SCI_EfeS_Sec, so the next call finds nothing and returns False, which ends the
    ''' callers' While loops.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        Dim ThisState As String = Nothing

        ' Within ACTIVE the SCP-terminated edge is tested first, then protocol, formal and content
        ' errors. If several edges arrive in the same pass, the terminated edge wins and the
        ' connection goes to READY_FOR_PDI_NO_SCP; the error flags are not checked in that state.
        If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE) Then
            ThisState = "a18ccae4-b6fc-454c-b859-0d51f9c1995b"
            ' ChgFlg1 is the rising edge of T10in_SCP_Connection_Terminated. ThisState lets
            ' SenseTrigger skip ACTIVE if ACTIVE was already entered or left in this pass.
            If SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState) Then
                RtsExit_ACTIVE()
                RtsNotify(Me, NotifyEnum.Step, "fbcd480d-e03e-49f2-a240-67940ffebbbc", 0, NullString)
                ' Step End
                p2inout.SendEvent(New PDI_Connection_Closed)
                ' Action - Send a message
                RtsEnter_READY_FOR_PDI_NO_SCP()
                ' Returning at once limits each call to one transition; the caller decides whether
                ' to call again.
                RetValue = True
                Return
            End If
            ' Step Begin
        End If
        ' Step Begin
        If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE) Then
            ThisState = "a18ccae4-b6fc-454c-b859-0d51f9c1995b"
            ' Protocol-error edge. P1inout gets a reset with ProtocolError and p2inout hears that
            ' the connection closed. The machine goes to READY_FOR_PDI, not to the NO_SCP state
            ' used by the terminated edge.
            If SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState) Then
                RtsExit_ACTIVE()
                RtsNotify(Me, NotifyEnum.Step, "a19069bc-a83a-4b6a-8182-9c45e42e169f", 0, NullString)
                ' Step End
                P1inout.SendEvent(New Msg_Reset_PDI(ResetReason.ProtocolError))
                ' Action - Send a message
                p2inout.SendEvent(New PDI_Connection_Closed)
                ' Action - Send a message
                ' Operator Close PDI
                d60out_PDI_Close_Reason.SetValue("EfeS Protocol Error")
                ' The close reason is written before READY_FOR_PDI is entered; the entry then sets
                ' d50out to the state name.
                RtsEnter_READY_FOR_PDI()
                RetValue = True
                Return
            End If
            ' Step Begin
        End If
        ' Step Begin
        If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE) Then
            ThisState = "a18ccae4-b6fc-454c-b859-0d51f9c1995b"
            ' Same pattern as the protocol error, with FormalTelegramError as the reset reason and
            ' its own close text.
            If SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState) Then
                RtsExit_ACTIVE()
                RtsNotify(Me, NotifyEnum.Step, "625f267b-e1d5-4baf-bd34-bd7cd77ecbe3", 0, NullString)
                ' Step End
                P1inout.SendEvent(New Msg_Reset_PDI(ResetReason.FormalTelegramError))
                ' Action - Send a message
                p2inout.SendEvent(New PDI_Connection_Closed)
                ' Action - Send a message
                ' Operator Close PDI
                d60out_PDI_Close_Reason.SetValue("EfeS Formal Telegram Error")
                RtsEnter_READY_FOR_PDI()
                RetValue = True
                Return
            End If
            ' Step Begin
        End If
        ' Step Begin
        If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE) Then
            ThisState = "a18ccae4-b6fc-454c-b859-0d51f9c1995b"
            ' Same pattern again, with ContentTelegramError as the reset reason and its own close
            ' text.
            If SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState) Then
                RtsExit_ACTIVE()
                RtsNotify(Me, NotifyEnum.Step, "990ea904-c48b-4217-89d9-0f2111b007ce", 0, NullString)
                ' Step End
                P1inout.SendEvent(New Msg_Reset_PDI(ResetReason.ContentTelegramError))
                ' Action - Send a message
                p2inout.SendEvent(New PDI_Connection_Closed)
                ' Action - Send a message
                ' Operator Close PDI
                d60out_PDI_Close_Reason.SetValue("EfeS Content Telegram Error")
                RtsEnter_READY_FOR_PDI()
                RetValue = True
                Return
            End If
            ' Step Begin
        End If
        ' Step Begin
        If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NotIn_F_SCI_EfeS_Sec) Then
            ' Initial transition. No SenseTrigger guards it, so it runs whether or not change
            ' events are on. The initial pseudo-state is notified first, then cOp1_init latches
            ' the version, then NOT_READY_FOR_PDI_NO_SCP is entered. There is no Return, but the
            ' Else below is skipped, so RetValue stays True and the caller runs another pass.
            ThisState = "34a063bd-6cc8-4705-b822-38a697b5a9ca"
            RtsNotify(Me, NotifyEnum.Enter, "34a063bd-6cc8-4705-b822-38a697b5a9ca", 0, NullString)
            RtsNotify(Me, NotifyEnum.Exit, "34a063bd-6cc8-4705-b822-38a697b5a9ca", 0, NullString)
            RtsNotify(Me, NotifyEnum.Step, "a5e3e1b2-c614-49e0-9bc0-9033a15463c2", 0, NullString)
            cOp1_init()
            RtsEnter_NOT_READY_FOR_PDI_NO_SCP()
            RetValue = True
        Else
            ' Step Begin
            If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI) Then
                ' Each remaining branch tests a different top-state value, so only one can match.
                ' A branch that fires returns at once.
                ThisState = "d0ac6499-0795-4a81-aac7-695f2bd8671e"
                ' ChgFlg5 is the SCP-terminated edge. It takes NOT_READY_FOR_PDI back to
                ' NOT_READY_FOR_PDI_NO_SCP without sending any message.
                If SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState) Then
                    RtsExit_NOT_READY_FOR_PDI()
                    RtsNotify(Me, NotifyEnum.Step, "817c5620-a5d8-460c-97ab-101c24fc435b", 0, NullString)
                    ' Step End
                    RtsEnter_NOT_READY_FOR_PDI_NO_SCP()
                    RetValue = True
                    Return
                End If
                ' Step Begin
            End If
            ' Step Begin
            If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI_NO_SCP) Then
                ThisState = "ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c"
                ' ChgFlg6 is the SCP-established edge, the reverse of the transition above.
                If SenseTrigger(ChgFlg6, ChangeEventsActive, ThisState) Then
                    RtsExit_NOT_READY_FOR_PDI_NO_SCP()
                    RtsNotify(Me, NotifyEnum.Step, "f53c04ae-b35b-458f-aa29-87925359fa5e", 0, NullString)
                    ' Step End
                    RtsEnter_NOT_READY_FOR_PDI()
                    RetValue = True
                    Return
                End If
                ' Step Begin
            End If
            ' Step Begin
            If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI) Then
                ThisState = "7d9586c7-d170-4d6e-8126-65f5bc706506"
                ' ChgFlg7 is the SCP-terminated edge. It takes READY_FOR_PDI to
                ' READY_FOR_PDI_NO_SCP without sending any message.
                If SenseTrigger(ChgFlg7, ChangeEventsActive, ThisState) Then
                    RtsExit_READY_FOR_PDI()
                    RtsNotify(Me, NotifyEnum.Step, "23573bf1-1c2c-4004-bff3-0db1b4cb9224", 0, NullString)
                    ' Step End
                    RtsEnter_READY_FOR_PDI_NO_SCP()
                    RetValue = True
                    Return
                End If
                ' Step Begin
            End If
            ' Step Begin
            If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI_NO_SCP) Then
                ThisState = "c6891d21-0341-46db-8fcf-8542ec06d9a6"
                ' ChgFlg8 is the SCP-established edge, the reverse of the transition above.
                If SenseTrigger(ChgFlg8, ChangeEventsActive, ThisState) Then
                    RtsExit_READY_FOR_PDI_NO_SCP()
                    RtsNotify(Me, NotifyEnum.Step, "63e37261-abaa-42c5-8ffc-418a82c41c65", 0, NullString)
                    ' Step End
                    RtsEnter_READY_FOR_PDI()
                    RetValue = True
                    Return
                End If
                ' Step Begin
            End If
            ' Step Begin
            If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_SUSPENDED) Then
                ThisState = "19e3cba6-a28d-4995-a341-c70f948e1f3a"
                ' ChgFlg9, an SCP-terminated edge, takes SUSPENDED to NOT_READY_FOR_PDI_NO_SCP.
                ' Nothing is sent on P1inout, unlike when SUSPENDED is left through
                ' Ready_For_PDI_Connection.
                If SenseTrigger(ChgFlg9, ChangeEventsActive, ThisState) Then
                    RtsExit_SUSPENDED()
                    RtsNotify(Me, NotifyEnum.Step, "289b51e2-ea2c-47f4-82e4-c0efe1a3b8fe", 0, NullString)
                    ' Step End
                    RtsEnter_NOT_READY_FOR_PDI_NO_SCP()
                    RetValue = True
                    Return
                End If
                ' Step Begin
            End If
            ' Step Begin
            RetValue = False
        End If
        ' Step Begin
    End Sub

    ''' <summary>
    ''' Must run before any handler or step. It creates the RtsBusy semaphore that the handlers lock
    ''' and sets all three state variables to their NotIn values. Those NotIn values make the first
    ''' RtsRunToCompletion take the initial transition.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimInitialize()
        CurrentTime = New SMSupport.Time
        ' Registers the three shared callbacks that the runtime uses to inject events and to read
        ' or write the state variables by name.
        RtsNotifySynchronous(Me, NotifyEnum.InitializeStart, "f08f6060-1bb8-4cc2-86f2-92124ca69497", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
        ' The semaphore is created and then held while the state variables are reset.
        RtsCreateSemaphore(Me.RtsBusy)
        RtsLock(Me.RtsBusy)
        ' InitializeStart
        RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NotIn_F_SCI_EfeS_Sec
        RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_NotIn_ACTIVE
        RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_NotIn_ESTABLISHING
        RtsUnlock(Me.RtsBusy)
    End Sub


    ''' <summary>
    ''' Counterpart of the registration made through RtsNotifySynchronous in SMGInitialize.
    ''' </summary>
    Public Sub SMGTerminate()
        RtsUnregister(Me)
    End Sub

    ''' <summary>
    ''' Every Enter method follows the same order: record the state id in OperatedStates, notify,
    ''' report to SimCore, set the state variable for its level, then run the entry actions. ACTIVE
    ''' has no entry action; its caller, RtsDefault_ACTIVE, goes on into ESTABLISHING.
    ''' </summary>
    Private Sub RtsEnter_ACTIVE()
        ' Recording the id on entry lets SenseTrigger refuse to leave this state again within the
        ' same change-event pass.
        If Not OperatedStates.Contains("a18ccae4-b6fc-454c-b859-0d51f9c1995b|") Then
            OperatedStates += "a18ccae4-b6fc-454c-b859-0d51f9c1995b|"
        End If
        RtsNotify(Me, NotifyEnum.Enter, "a18ccae4-b6fc-454c-b859-0d51f9c1995b", 0, NullString)

        SimCore.EnterState("a18ccae4-b6fc-454c-b859-0d51f9c1995b", "ACTIVE")
        ' Only the top-level variable changes here. RtsCurrent_ACTIVE is set afterwards by
        ' RtsEnter_ESTABLISHING or RtsEnter_ESTABLISHED.
        RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE
        ' Entry action section
    End Sub

    ''' <summary>
    ''' Entered from NOT_READY_FOR_PDI_NO_SCP on an SCP-established edge and from READY_FOR_PDI on a
    ''' not-ready message.
    ''' </summary>
    Private Sub RtsEnter_NOT_READY_FOR_PDI()
        If Not OperatedStates.Contains("d0ac6499-0795-4a81-aac7-695f2bd8671e|") Then
            OperatedStates += "d0ac6499-0795-4a81-aac7-695f2bd8671e|"
        End If
        RtsNotify(Me, NotifyEnum.Enter, "d0ac6499-0795-4a81-aac7-695f2bd8671e", 0, NullString)

        SimCore.EnterState("d0ac6499-0795-4a81-aac7-695f2bd8671e", "NOT_READY_FOR_PDI")
        RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI
        ' Entry action section
        d50out_PDI_Connection_State.SetValue("NOT_READY_FOR_PDI")
    End Sub

    ''' <summary>
    ''' The first state after start-up. It is also reached on an SCP-terminated edge from
    ''' NOT_READY_FOR_PDI or SUSPENDED, and on a not-ready message from READY_FOR_PDI_NO_SCP.
    ''' </summary>
    Private Sub RtsEnter_NOT_READY_FOR_PDI_NO_SCP()
        If Not OperatedStates.Contains("ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c|") Then
            OperatedStates += "ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c|"
        End If
        RtsNotify(Me, NotifyEnum.Enter, "ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c", 0, NullString)

        SimCore.EnterState("ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c", "NOT_READY_FOR_PDI_NO_SCP")
        RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI_NO_SCP
        ' Entry action section
        d50out_PDI_Connection_State.SetValue("NOT_READY_FOR_PDI_NO_SCP")
    End Sub

    ''' <summary>
    ''' Reached from NOT_READY_FOR_PDI or SUSPENDED on Ready_For_PDI_Connection, from
    ''' READY_FOR_PDI_NO_SCP on an SCP-established edge, and from ACTIVE on every close request and
    ''' every telegram or protocol error edge.
    ''' </summary>
    Private Sub RtsEnter_READY_FOR_PDI()
        If Not OperatedStates.Contains("7d9586c7-d170-4d6e-8126-65f5bc706506|") Then
            OperatedStates += "7d9586c7-d170-4d6e-8126-65f5bc706506|"
        End If
        RtsNotify(Me, NotifyEnum.Enter, "7d9586c7-d170-4d6e-8126-65f5bc706506", 0, NullString)

        SimCore.EnterState("7d9586c7-d170-4d6e-8126-65f5bc706506", "READY_FOR_PDI")
        RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI
        ' Entry action section
        d50out_PDI_Connection_State.SetValue("READY_FOR_PDI")
    End Sub

    ''' <summary>
    ''' Reached from READY_FOR_PDI on an SCP-terminated edge, from NOT_READY_FOR_PDI_NO_SCP on
    ''' Ready_For_PDI_Connection, and from ACTIVE on an SCP-terminated edge.
    ''' </summary>
    Private Sub RtsEnter_READY_FOR_PDI_NO_SCP()
        If Not OperatedStates.Contains("c6891d21-0341-46db-8fcf-8542ec06d9a6|") Then
            OperatedStates += "c6891d21-0341-46db-8fcf-8542ec06d9a6|"
        End If
        RtsNotify(Me, NotifyEnum.Enter, "c6891d21-0341-46db-8fcf-8542ec06d9a6", 0, NullString)

        SimCore.EnterState("c6891d21-0341-46db-8fcf-8542ec06d9a6", "READY_FOR_PDI_NO_SCP")
        RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI_NO_SCP
        ' Entry action section
        d50out_PDI_Connection_State.SetValue("READY_FOR_PDI_NO_SCP")
    End Sub

    ''' <summary>
    ''' Entered from ACTIVE on release for maintenance or on a not-ready message, and from
    ''' NOT_READY_FOR_PDI on a version check. The entry action announces release for maintenance on
    ''' p2inout on each of these paths.
    ''' </summary>
    Private Sub RtsEnter_SUSPENDED()
        If Not OperatedStates.Contains("19e3cba6-a28d-4995-a341-c70f948e1f3a|") Then
            OperatedStates += "19e3cba6-a28d-4995-a341-c70f948e1f3a|"
        End If
        RtsNotify(Me, NotifyEnum.Enter, "19e3cba6-a28d-4995-a341-c70f948e1f3a", 0, NullString)

        SimCore.EnterState("19e3cba6-a28d-4995-a341-c70f948e1f3a", "SUSPENDED")
        RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_SUSPENDED
        ' Entry action section
        d50out_PDI_Connection_State.SetValue("SUSPENDED")
        p2inout.SendEvent(New PDI_Released_For_Maintenance)
        ' Action - Send a message
    End Sub

    ''' <summary>
    ''' Sets only the middle-level variable. RtsDefault_ESTABLISHING then picks the innermost state
    ''' by comparing versions.
    ''' </summary>
    Private Sub RtsEnter_ESTABLISHING()
        If Not OperatedStates.Contains("934edf42-0231-4aa8-8619-acc8e372638d|") Then
            OperatedStates += "934edf42-0231-4aa8-8619-acc8e372638d|"
        End If
        RtsNotify(Me, NotifyEnum.Enter, "934edf42-0231-4aa8-8619-acc8e372638d", 0, NullString)

        SimCore.EnterState("934edf42-0231-4aa8-8619-acc8e372638d", "ACTIVE::ESTABLISHING")
        RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING
        ' Entry action section
    End Sub

    ''' <summary>
    ''' Reached only from SENDING_STATUS when the status report completes. Its entry publishes
    ''' ESTABLISHED and tells p2inout that the connection is established.
    ''' </summary>
    Private Sub RtsEnter_ESTABLISHED()
        If Not OperatedStates.Contains("31dca9ac-8214-4192-aae9-ca4acdd441ba|") Then
            OperatedStates += "31dca9ac-8214-4192-aae9-ca4acdd441ba|"
        End If
        RtsNotify(Me, NotifyEnum.Enter, "31dca9ac-8214-4192-aae9-ca4acdd441ba", 0, NullString)

        SimCore.EnterState("31dca9ac-8214-4192-aae9-ca4acdd441ba", "ACTIVE::ESTABLISHED")
        RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHED
        ' Entry action section
        d50out_PDI_Connection_State.SetValue("ESTABLISHED")
        p2inout.SendEvent(New PDI_Connection_Established)
        ' Action - Send a message
    End Sub

    ''' <summary>
    ''' Entered when the requested and configured versions match. The machine then waits for
    ''' Cd_Initialisation_Request.
    ''' </summary>
    Private Sub RtsEnter_READY_FOR_INITIALISATION()
        If Not OperatedStates.Contains("06869a26-5c83-4188-9e40-7a9bfc6b1837|") Then
            OperatedStates += "06869a26-5c83-4188-9e40-7a9bfc6b1837|"
        End If
        RtsNotify(Me, NotifyEnum.Enter, "06869a26-5c83-4188-9e40-7a9bfc6b1837", 0, NullString)

        SimCore.EnterState("06869a26-5c83-4188-9e40-7a9bfc6b1837", "ACTIVE::ESTABLISHING::READY_FOR_INITIALISATION")
        RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_READY_FOR_INITIALISATION
        ' Entry action section
        d50out_PDI_Connection_State.SetValue("READY_FOR_INITIALISATION")
    End Sub


    ''' <summary>
    ''' Entered on the initialisation request, after Msg_Start_Initialisation has gone out on
    ''' P1inout. The entry asks p3inout for a status report, and Status_Report_Completed ends the
    ''' state.
    ''' </summary>
    Private Sub RtsEnter_SENDING_STATUS()
        If Not OperatedStates.Contains("201ad4bd-4e5f-4ede-8224-164d12195079|") Then
            OperatedStates += "201ad4bd-4e5f-4ede-8224-164d12195079|"
        End If
        RtsNotify(Me, NotifyEnum.Enter, "201ad4bd-4e5f-4ede-8224-164d12195079", 0, NullString)

        SimCore.EnterState("201ad4bd-4e5f-4ede-8224-164d12195079", "ACTIVE::ESTABLISHING::SENDING_STATUS")
        RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_SENDING_STATUS
        ' Entry action section
        d50out_PDI_Connection_State.SetValue("SENDING_STATUS")
        p3inout.SendEvent(New Start_Status_Report)
        ' Action - Send a message
    End Sub

    ''' <summary>
    ''' Entered when the versions differ. No handler leaves this substate on its own, so it ends
    ''' only when ACTIVE as a whole is left: by a close request, an error or terminated edge,
    ''' release for maintenance or a not-ready message.
    ''' </summary>
    Private Sub RtsEnter_VERSION_UNEQUAL()
        If Not OperatedStates.Contains("09581792-b5ef-4212-a501-ba79efd84fb2|") Then
            OperatedStates += "09581792-b5ef-4212-a501-ba79efd84fb2|"
        End If
        RtsNotify(Me, NotifyEnum.Enter, "09581792-b5ef-4212-a501-ba79efd84fb2", 0, NullString)

        SimCore.EnterState("09581792-b5ef-4212-a501-ba79efd84fb2", "ACTIVE::ESTABLISHING::VERSION_UNEQUAL")
        RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_VERSION_UNEQUAL
        ' Entry action section
        d50out_PDI_Connection_State.SetValue("VERSION_UNEQUAL")
    End Sub

    ''' <summary>
    ''' Each Exit method acts only if its state is current, so calling it in another state has no
    ''' effect. It notifies, then the matching RtsExitSSOf_ method walks down into the substates.
    ''' The state variable of its own level is left as is; the Enter call that follows overwrites
    ''' it.
    ''' </summary>
    Private Sub RtsExit_ACTIVE()
        If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE) Then
            RtsNotify(Me, NotifyEnum.Exit, "a18ccae4-b6fc-454c-b859-0d51f9c1995b", 0, NullString)
            ' Exit section
            RtsExitSSOf_ACTIVE()
        End If
    End Sub

    Private Sub RtsExit_NOT_READY_FOR_PDI()
        If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI) Then
            RtsNotify(Me, NotifyEnum.Exit, "d0ac6499-0795-4a81-aac7-695f2bd8671e", 0, NullString)
            ' Exit section
            RtsExitSSOf_NOT_READY_FOR_PDI()
        End If
    End Sub

    Private Sub RtsExit_NOT_READY_FOR_PDI_NO_SCP()
        If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI_NO_SCP) Then
            RtsNotify(Me, NotifyEnum.Exit, "ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c", 0, NullString)
            ' Exit section
            RtsExitSSOf_NOT_READY_FOR_PDI_NO_SCP()
        End If
    End Sub

    Private Sub RtsExit_READY_FOR_PDI()
        If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI) Then
            RtsNotify(Me, NotifyEnum.Exit, "7d9586c7-d170-4d6e-8126-65f5bc706506", 0, NullString)
            ' Exit section
            RtsExitSSOf_READY_FOR_PDI()
        End If
    End Sub

    Private Sub RtsExit_READY_FOR_PDI_NO_SCP()
        If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI_NO_SCP) Then
            RtsNotify(Me, NotifyEnum.Exit, "c6891d21-0341-46db-8fcf-8542ec06d9a6", 0, NullString)
            ' Exit section
            RtsExitSSOf_READY_FOR_PDI_NO_SCP()
        End If
    End Sub

    Private Sub RtsExit_SUSPENDED()
        If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_SUSPENDED) Then
            RtsNotify(Me, NotifyEnum.Exit, "19e3cba6-a28d-4995-a341-c70f948e1f3a", 0, NullString)
            ' Exit section
            RtsExitSSOf_SUSPENDED()
        End If
    End Sub

    ''' <summary>
    ''' Used by the status-report transition. Exiting ESTABLISHING also exits whichever of its three
    ''' substates is current and resets RtsCurrent_ESTABLISHING.
    ''' </summary>
    Private Sub RtsExit_ESTABLISHING()
        If (RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING) Then
            RtsNotify(Me, NotifyEnum.Exit, "934edf42-0231-4aa8-8619-acc8e372638d", 0, NullString)
            ' Exit section
            RtsExitSSOf_ESTABLISHING()
        End If
    End Sub

    Private Sub RtsExit_ESTABLISHED()
        If (RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHED) Then
            RtsNotify(Me, NotifyEnum.Exit, "31dca9ac-8214-4192-aae9-ca4acdd441ba", 0, NullString)
            ' Exit section
            RtsExitSSOf_ESTABLISHED()
        End If
    End Sub

    Private Sub RtsExit_READY_FOR_INITIALISATION()
        If (RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_READY_FOR_INITIALISATION) Then
            RtsNotify(Me, NotifyEnum.Exit, "06869a26-5c83-4188-9e40-7a9bfc6b1837", 0, NullString)
            ' Exit section
            RtsExitSSOf_READY_FOR_INITIALISATION()
        End If
    End Sub

    Private Sub RtsExit_SENDING_STATUS()
        If (RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_SENDING_STATUS) Then
            RtsNotify(Me, NotifyEnum.Exit, "201ad4bd-4e5f-4ede-8224-164d12195079", 0, NullString)
            ' Exit section
            RtsExitSSOf_SENDING_STATUS()
        End If
    End Sub

    Private Sub RtsExit_VERSION_UNEQUAL()
        If (RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_VERSION_UNEQUAL) Then
            RtsNotify(Me, NotifyEnum.Exit, "09581792-b5ef-4212-a501-ba79efd84fb2", 0, NullString)
            ' Exit section
            RtsExitSSOf_VERSION_UNEQUAL()
        End If
    End Sub

    ''' <summary>
    ''' Default entry into ACTIVE. It notifies the initial pseudo-state, enters ACTIVE, then
    ''' continues into ESTABLISHING and one of its substates. Entering ACTIVE this way therefore
    ''' always ends in a leaf state.
    ''' </summary>
    Private Sub RtsDefault_ACTIVE()
        RtsNotify(Me, NotifyEnum.Enter, "e761b11d-6ec5-4998-8df8-73216310791b", 0, NullString)
        RtsNotify(Me, NotifyEnum.Exit, "e761b11d-6ec5-4998-8df8-73216310791b", 0, NullString)
        RtsEnter_ACTIVE()
        ' Default entry
        RtsNotify(Me, NotifyEnum.Step, "70b8c20e-1803-44f3-a14c-f571d3f0e315", 0, NullString)
        RtsDefault_ESTABLISHING()
    End Sub

    ''' <summary>
    ''' Choice point between matching and differing versions. Mem_PDI_Version was just set from the
    ''' version-check message, and D3in_Con_PDI_Version holds the configured value. For example, a
    ''' request for "3" against a configured "3" sends "match" and enters READY_FOR_INITIALISATION,
    ''' while "4" against "3" sends "not match" and enters VERSION_UNEQUAL. In both cases P1inout
    ''' gets the checksum and the configured version, not the requested one.
    ''' </summary>
    Private Sub RtsDefault_ESTABLISHING()
        RtsNotify(Me, NotifyEnum.Enter, "388bfb0b-92b1-416c-af61-4e4d8912d08a", 0, NullString)
        RtsNotify(Me, NotifyEnum.Exit, "388bfb0b-92b1-416c-af61-4e4d8912d08a", 0, NullString)
        RtsEnter_ESTABLISHING()
        ' Default entry
        If Mem_PDI_Version = D3in_Con_PDI_Version.GetLatchedValue Then
            ' Choice Point
            RtsNotify(Me, NotifyEnum.Step, "2f54ba20-95ba-4754-9e37-80299d1cf394", 0, NullString)
            RtsNotify(Me, NotifyEnum.Step, "ef866f65-4adb-4344-af03-6a0b67773c0d", 0, NullString)
            P1inout.SendEvent(New Msg_PDI_Version_Check("match", D4in_Con_Checksum_Data.GetLatchedValue(), D3in_Con_PDI_Version.GetLatchedValue()))
            ' Action - Send a message
            RtsEnter_READY_FOR_INITIALISATION()
        Else
            ' This test is the exact negation of the first, so one of the two branches always
            ' runs.
            If Mem_PDI_Version <> D3in_Con_PDI_Version.GetLatchedValue Then
                ' Choice Point
                RtsNotify(Me, NotifyEnum.Step, "2f54ba20-95ba-4754-9e37-80299d1cf394", 0, NullString)
                RtsNotify(Me, NotifyEnum.Step, "d2abf82b-0437-4c2a-acf7-19fb3794a29f", 0, NullString)
                P1inout.SendEvent(New Msg_PDI_Version_Check("not match", D4in_Con_Checksum_Data.GetLatchedValue(), D3in_Con_PDI_Version.GetLatchedValue()))
                ' Action - Send a message
                RtsEnter_VERSION_UNEQUAL()
            End If
        End If
    End Sub


    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As F_SCI_EfeS_Sec)
    End Sub

    ''' <summary>
    ''' Runtime callback that converts the named state variable or the semaphore to text in Value
    ''' and returns the converter's code in RetValue. Special names return the class id, the model
    ''' id, or a list of attribute names led by a count, each name preceded by "|". For any other
    ''' name, Value is left as it was and RetValue is 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_SCI_EfeS_Sec)
        Dim RetCode As Integer = 0
        If (Name = "RtsCurrent_F_SCI_EfeS_Sec") Then
            RetCode = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_EfeS_Sec, "RtsF_SCI_EfeS_Sec_States")
        End If
        If (Name = "RtsCurrent_ACTIVE") Then
            RetCode = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ACTIVE, "RtsF_SCI_EfeS_SecACTIVE_States")
        End If
        If (Name = "RtsCurrent_ESTABLISHING") Then
            RetCode = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ESTABLISHING, "RtsF_SCI_EfeS_SecESTABLISHING_States")
        End If
        If (Name = "RtsBusy") Then
            RetCode = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If (Name = "RtsCurrent_F_SCI_EfeS_Sec") Then
            RetCode = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_EfeS_Sec, "RtsF_SCI_EfeS_Sec_States")
        End If
        If (Name = "RtsCurrent_ACTIVE") Then
            RetCode = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ACTIVE, "RtsF_SCI_EfeS_SecACTIVE_States")
        End If
        If (Name = "RtsCurrent_ESTABLISHING") Then
            RetCode = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ESTABLISHING, "RtsF_SCI_EfeS_SecESTABLISHING_States")
        End If
        If (Name = "RtsBusy") Then
            RetCode = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If (Name = "$ClassID") Then Value = "f08f6060-1bb8-4cc2-86f2-92124ca69497"
        If (Name = "$Model") Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        If (Name = "$AttributeNames") Then
            Value = "8"
            Value += "|RtsCurrent_F_SCI_EfeS_Sec"
            Value += "|RtsCurrent_ACTIVE"
            Value += "|RtsCurrent_ESTABLISHING"
            Value += "|RtsBusy"
            Value += "|RtsCurrent_F_SCI_EfeS_Sec"
            Value += "|RtsCurrent_ACTIVE"
            Value += "|RtsCurrent_ESTABLISHING"
            Value += "|RtsBusy"
        End If
        RetValue = RetCode
    End Sub

    ''' <summary>
    ''' Parses Value into a copy of the current field, then writes the copy back, so the field keeps
    ''' whatever ConvertFromString leaves in the copy. RetValue is the converter's code, or 0 for an
    ''' unknown name. The state changes without running any Enter or Exit method, notification or
    ''' entry action.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_SCI_EfeS_Sec)
        Dim RetCode As Integer = 0
        If (Name = "RtsCurrent_F_SCI_EfeS_Sec") Then
            Dim auxvar As RtsF_SCI_EfeS_Sec_States
            auxvar = pInstance.RtsCurrent_F_SCI_EfeS_Sec
            RetCode = TypeConverterBase.ConvertFromString(auxvar, Value, "RtsF_SCI_EfeS_Sec_States", GetType(RtsF_SCI_EfeS_Sec_States))
            pInstance.RtsCurrent_F_SCI_EfeS_Sec = auxvar
        End If
        If (Name = "RtsCurrent_ACTIVE") Then
            Dim auxvar As RtsF_SCI_EfeS_SecACTIVE_States
            auxvar = pInstance.RtsCurrent_ACTIVE
            RetCode = TypeConverterBase.ConvertFromString(auxvar, Value, "RtsF_SCI_EfeS_SecACTIVE_States", GetType(RtsF_SCI_EfeS_SecACTIVE_States))
            pInstance.RtsCurrent_ACTIVE = auxvar
        End If
        If (Name = "RtsCurrent_ESTABLISHING") Then
            Dim auxvar As RtsF_SCI_EfeS_SecESTABLISHING_States
            auxvar = pInstance.RtsCurrent_ESTABLISHING
            RetCode = TypeConverterBase.ConvertFromString(auxvar, Value, "RtsF_SCI_EfeS_SecESTABLISHING_States", GetType(RtsF_SCI_EfeS_SecESTABLISHING_States))
            pInstance.RtsCurrent_ESTABLISHING = auxvar
        End If
        If (Name = "RtsBusy") Then
            Dim auxvar As RtsSemaphore
            auxvar = pInstance.RtsBusy
            RetCode = TypeConverterBase.ConvertFromString(auxvar, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))
            pInstance.RtsBusy = auxvar
        End If
        RetValue = RetCode
    End Sub

    ''' <summary>
    ''' Pattern shared by all seven public handlers: take RtsBusy, let the _In_ method fire at most
    ''' one transition for the message, run completion passes until one reports no transition, then
    ''' release the lock. The _In_ result is overwritten with True, so the loop runs at least once.
    ''' With change events off, the loop can only find the initial transition, so it makes at most
    ''' two passes.
    ''' </summary>
    Public Sub RtsCd_Close_PDI(ByVal RequestedCloseReason As CloseReason)
        Dim ChangeEventsActive As Boolean = False
        RtsLock(RtsBusy)
        RtsCd_Close_PDI_In_F_SCI_EfeS_Sec(ChangeEventsActive, RequestedCloseReason)
        ChangeEventsActive = True
        While (ChangeEventsActive)
            RtsRunToCompletion(ChangeEventsActive)
        End While
        RtsUnlock(RtsBusy)
    End Sub


    ''' <summary>
    ''' Same lock-and-settle pattern as RtsCd_Close_PDI; only ACTIVE reacts to this message.
    ''' </summary>
    Public Sub RtsCd_Release_PDI_for_Maintenance()
        Dim ChangeEventsActive As Boolean = False
        RtsLock(RtsBusy)
        RtsCd_Release_PDI_for_Maintenance_In_F_SCI_EfeS_Sec(ChangeEventsActive)
        ChangeEventsActive = True
        While (ChangeEventsActive)
            RtsRunToCompletion(ChangeEventsActive)
        End While
        RtsUnlock(RtsBusy)
    End Sub


    ''' <summary>
    ''' Reacts in ACTIVE, READY_FOR_PDI and READY_FOR_PDI_NO_SCP; other states leave the message
    ''' without effect.
    ''' </summary>
    Public Sub RtsNotReady_For_PDI_Connection()
        Dim ChangeEventsActive As Boolean = False
        RtsLock(RtsBusy)
        RtsNotReady_For_PDI_Connection_In_F_SCI_EfeS_Sec(ChangeEventsActive)
        ChangeEventsActive = True
        While (ChangeEventsActive)
            RtsRunToCompletion(ChangeEventsActive)
        End While
        RtsUnlock(RtsBusy)
    End Sub


    ''' <summary>
    ''' Takes effect only in ACTIVE::ESTABLISHING::READY_FOR_INITIALISATION.
    ''' </summary>
    Public Sub RtsCd_Initialisation_Request()
        Dim ChangeEventsActive As Boolean = False
        RtsLock(RtsBusy)
        RtsCd_Initialisation_Request_In_F_SCI_EfeS_Sec(ChangeEventsActive)
        ChangeEventsActive = True
        While (ChangeEventsActive)
            RtsRunToCompletion(ChangeEventsActive)
        End While
        RtsUnlock(RtsBusy)
    End Sub


    ''' <summary>
    ''' Takes effect only in ACTIVE::ESTABLISHING::SENDING_STATUS.
    ''' </summary>
    Public Sub RtsStatus_Report_Completed()
        Dim ChangeEventsActive As Boolean = False
        RtsLock(RtsBusy)
        RtsStatus_Report_Completed_In_F_SCI_EfeS_Sec(ChangeEventsActive)
        ChangeEventsActive = True
        While (ChangeEventsActive)
            RtsRunToCompletion(ChangeEventsActive)
        End While
        RtsUnlock(RtsBusy)
    End Sub


    ''' <summary>
    ''' Reacts in NOT_READY_FOR_PDI and READY_FOR_PDI. The version is passed through unchanged; the
    ''' _In_ method stores it only in READY_FOR_PDI.
    ''' </summary>
    Public Sub RtsCd_PDI_Version_Check(ByVal PDI_Version As String)
        Dim ChangeEventsActive As Boolean = False
        RtsLock(RtsBusy)
        RtsCd_PDI_Version_Check_In_F_SCI_EfeS_Sec(ChangeEventsActive, PDI_Version)
        ChangeEventsActive = True
        While (ChangeEventsActive)
            RtsRunToCompletion(ChangeEventsActive)
        End While
        RtsUnlock(RtsBusy)
    End Sub


    ''' <summary>
    ''' Reacts in NOT_READY_FOR_PDI, NOT_READY_FOR_PDI_NO_SCP and SUSPENDED.
    ''' </summary>
    Public Sub RtsReady_For_PDI_Connection()
        Dim ChangeEventsActive As Boolean = False
        RtsLock(RtsBusy)
        RtsReady_For_PDI_Connection_In_F_SCI_EfeS_Sec(ChangeEventsActive)
        ChangeEventsActive = True
        While (ChangeEventsActive)
            RtsRunToCompletion(ChangeEventsActive)
        End While
        RtsUnlock(RtsBusy)
    End Sub


    ''' <summary>
    ''' Acts only in ACTIVE, whatever its substate. Each of the six tested close reasons exits
    ''' ACTIVE and its substates, tells p2inout the connection closed, writes a reason text and
    ''' enters READY_FOR_PDI. The six differ only in notification id and text. A reason not tested
    ''' here, or any other state, leaves the machine unchanged and returns False. No reset is sent
    ''' on P1inout, unlike the error-edge paths.
    ''' </summary>
    Private Sub RtsCd_Close_PDI_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean, ByVal RequestedCloseReason As CloseReason)
        If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE) Then
            If (RequestedCloseReason = CloseReason.OtherVersionRequired) Then
                ' The exit is written inline rather than through RtsExit_ACTIVE. The effect is the
                ' same, because the enclosing test has already established that the state is
                ' ACTIVE.
                RtsNotify(Me, NotifyEnum.Exit, "a18ccae4-b6fc-454c-b859-0d51f9c1995b", 0, NullString)
                ' Exit section
                RtsExitSSOf_ACTIVE()
                ' State Exit 
                RtsNotify(Me, NotifyEnum.Step, "0c4253aa-35ca-471c-90e5-58138bb33e45", 0, NullString)
                ' Step End
                p2inout.SendEvent(New PDI_Connection_Closed)
                ' Action - Send a message
                ' Operator Close PDI
                d60out_PDI_Close_Reason.SetValue("PDI Other Version Required")
                RtsEnter_READY_FOR_PDI()
                RetValue = True
                Return
            End If
            ' Step Begin
            If (RequestedCloseReason = CloseReason.ContentTelegramError) Then
                RtsNotify(Me, NotifyEnum.Exit, "a18ccae4-b6fc-454c-b859-0d51f9c1995b", 0, NullString)
                ' Exit section
                RtsExitSSOf_ACTIVE()
                ' State Exit 
                RtsNotify(Me, NotifyEnum.Step, "28c1a1c3-1d0d-47ff-a6ab-9ce4355075fa", 0, NullString)
                ' Step End
                p2inout.SendEvent(New PDI_Connection_Closed)
                ' Action - Send a message
                ' Operator Close PDI
                d60out_PDI_Close_Reason.SetValue("EIL Content Telegram Error")
                RtsEnter_READY_FOR_PDI()
                RetValue = True
                Return
            End If
            ' Step Begin
            If (RequestedCloseReason = CloseReason.FormalTelegramError) Then
                RtsNotify(Me, NotifyEnum.Exit, "a18ccae4-b6fc-454c-b859-0d51f9c1995b", 0, NullString)
                ' Exit section
                RtsExitSSOf_ACTIVE()
                ' State Exit 
                RtsNotify(Me, NotifyEnum.Step, "86971a36-458b-429e-9432-fff5c8dffe7c", 0, NullString)
                ' Step End
                p2inout.SendEvent(New PDI_Connection_Closed)
                ' Action - Send a message
                ' Operator Close PDI
                d60out_PDI_Close_Reason.SetValue("EIL Formal Telegram Error")
                RtsEnter_READY_FOR_PDI()
                RetValue = True
                Return
            End If
            ' Step Begin
            If (RequestedCloseReason = CloseReason.NormalClose) Then
                RtsNotify(Me, NotifyEnum.Exit, "a18ccae4-b6fc-454c-b859-0d51f9c1995b", 0, NullString)
                ' Exit section
                RtsExitSSOf_ACTIVE()
                ' State Exit 
                RtsNotify(Me, NotifyEnum.Step, "ae808659-fefe-42f9-b493-4a60afecc4f8", 0, NullString)
                ' Step End
                p2inout.SendEvent(New PDI_Connection_Closed)
                ' Action - Send a message
                ' Operator Close PDI
                d60out_PDI_Close_Reason.SetValue("PDI Normal Close")
                RtsEnter_READY_FOR_PDI()
                RetValue = True
                Return
            End If
            ' Step Begin
            If (RequestedCloseReason = CloseReason.ProtocolError) Then
                RtsNotify(Me, NotifyEnum.Exit, "a18ccae4-b6fc-454c-b859-0d51f9c1995b", 0, NullString)
                ' Exit section
                RtsExitSSOf_ACTIVE()
                ' State Exit 
                RtsNotify(Me, NotifyEnum.Step, "cae19741-b40c-4040-ba6a-218a4c8ca67d", 0, NullString)
                ' Step End
                p2inout.SendEvent(New PDI_Connection_Closed)
                ' Action - Send a message
                ' Operator Close PDI
                d60out_PDI_Close_Reason.SetValue("EIL Protocol Error")
                RtsEnter_READY_FOR_PDI()
                RetValue = True
                Return
            End If
            ' Step Begin
            If (RequestedCloseReason = CloseReason.Timeout) Then
                RtsNotify(Me, NotifyEnum.Exit, "a18ccae4-b6fc-454c-b859-0d51f9c1995b", 0, NullString)
                ' Exit section
                RtsExitSSOf_ACTIVE()
                ' State Exit 
                RtsNotify(Me, NotifyEnum.Step, "081b09e8-4cb8-451d-8341-274cab191be6", 0, NullString)
                ' Step End
                p2inout.SendEvent(New PDI_Connection_Closed)
                ' Action - Send a message
                ' Operator Close PDI
                d60out_PDI_Close_Reason.SetValue("PDI Timeout")
                RtsEnter_READY_FOR_PDI()
                RetValue = True
                Return
            End If
            ' Step Begin
        End If
        ' Step Begin
        RetValue = False
    End Sub

    ''' <summary>
    ''' Only ACTIVE reacts. The entry to SUSPENDED then sends PDI_Released_For_Maintenance. Unlike
    ''' the not-ready path, nothing is sent on P1inout.
    ''' </summary>
    Private Sub RtsCd_Release_PDI_for_Maintenance_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean)
        If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE) Then
            RtsNotify(Me, NotifyEnum.Exit, "a18ccae4-b6fc-454c-b859-0d51f9c1995b", 0, NullString)
            ' Exit section
            RtsExitSSOf_ACTIVE()
            ' State Exit 
            RtsNotify(Me, NotifyEnum.Step, "d8d8d9ff-76a5-40d9-a266-c9abef9a9473", 0, NullString)
            ' Step End
            RtsEnter_SUSPENDED()
            RetValue = True
        Else
            RetValue = False
        End If
    End Sub

    ''' <summary>
    ''' Three source states react. ACTIVE goes to SUSPENDED after sending Msg_PDI_Not_Available.
    ''' READY_FOR_PDI goes to NOT_READY_FOR_PDI, and READY_FOR_PDI_NO_SCP goes to
    ''' NOT_READY_FOR_PDI_NO_SCP, so the SCP half of the state is kept. Other states leave the
    ''' message unhandled.
    ''' </summary>
    Private Sub RtsNotReady_For_PDI_Connection_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean)
        If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE) Then
            RtsNotify(Me, NotifyEnum.Exit, "a18ccae4-b6fc-454c-b859-0d51f9c1995b", 0, NullString)
            ' Exit section
            RtsExitSSOf_ACTIVE()
            ' State Exit 
            RtsNotify(Me, NotifyEnum.Step, "1b64bf84-665d-46e8-8c82-0de6b1e437e0", 0, NullString)
            ' Step End
            P1inout.SendEvent(New Msg_PDI_Not_Available)
            ' Action - Send a message
            ' Send Message: Remote da PDI Not Available
            RtsEnter_SUSPENDED()
            RetValue = True
        Else
            If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI) Then
                RtsNotify(Me, NotifyEnum.Exit, "7d9586c7-d170-4d6e-8126-65f5bc706506", 0, NullString)
                ' Exit section
                RtsExitSSOf_READY_FOR_PDI()
                ' State Exit 
                RtsNotify(Me, NotifyEnum.Step, "4e64e8c5-a7c9-4f45-8151-9e17fd605b58", 0, NullString)
                ' Step End
                RtsEnter_NOT_READY_FOR_PDI()
                RetValue = True
            Else
                If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI_NO_SCP) Then
                    RtsNotify(Me, NotifyEnum.Exit, "c6891d21-0341-46db-8fcf-8542ec06d9a6", 0, NullString)
                    ' Exit section
                    RtsExitSSOf_READY_FOR_PDI_NO_SCP()
                    ' State Exit 
                    RtsNotify(Me, NotifyEnum.Step, "74f63622-942f-4486-815c-5e95cc2239ff", 0, NullString)
                    ' Step End
                    RtsEnter_NOT_READY_FOR_PDI_NO_SCP()
                    RetValue = True
                Else
                    RetValue = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The initialisation request is passed down level by level. The top state must be ACTIVE,
    ''' ACTIVE must be in ESTABLISHING, and ESTABLISHING must be in READY_FOR_INITIALISATION. A miss
    ''' at any level returns False.
    ''' </summary>
    Private Sub RtsCd_Initialisation_Request_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean)
        If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE) Then
            RtsCd_Initialisation_Request_In_ACTIVE(RetValue)
            If RetValue Then
                RetValue = True
                Return
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsCd_Initialisation_Request_In_ACTIVE(ByRef RetValue As Boolean)
        If (RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING) Then
            RtsCd_Initialisation_Request_In_ESTABLISHING(RetValue)
            If RetValue Then
                RetValue = True
                Return
            End If
        End If
        RetValue = False
    End Sub

    ''' <summary>
    ''' Msg_Start_Initialisation is sent before SENDING_STATUS is entered. P1inout therefore
    ''' receives it before the status-report request goes to p3inout.
    ''' </summary>
    Private Sub RtsCd_Initialisation_Request_In_ESTABLISHING(ByRef RetValue As Boolean)
        If (RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_READY_FOR_INITIALISATION) Then
            RtsNotify(Me, NotifyEnum.Exit, "06869a26-5c83-4188-9e40-7a9bfc6b1837", 0, NullString)
            ' Exit section
            RtsExitSSOf_READY_FOR_INITIALISATION()
            ' State Exit 
            RtsNotify(Me, NotifyEnum.Step, "a3ae2a9e-0507-40aa-90f2-0e8034fdeee7", 0, NullString)
            ' Step End
            P1inout.SendEvent(New Msg_Start_Initialisation)
            ' Action - Send a message
            RtsEnter_SENDING_STATUS()
            RetValue = True
        Else
            RetValue = False
        End If
    End Sub

    ''' <summary>
    ''' Same three-level descent as the initialisation request, reacting only when the innermost
    ''' state is SENDING_STATUS.
    ''' </summary>
    Private Sub RtsStatus_Report_Completed_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean)
        If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE) Then
            RtsStatus_Report_Completed_In_ACTIVE(RetValue)
            If RetValue Then
                RetValue = True
                Return
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsStatus_Report_Completed_In_ACTIVE(ByRef RetValue As Boolean)
        If (RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING) Then
            RtsStatus_Report_Completed_In_ESTABLISHING(RetValue)
            If RetValue Then
                RetValue = True
                Return
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsStatus_Report_Completed_In_ESTABLISHING(ByRef RetValue As Boolean)
        If (RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_SENDING_STATUS) Then
            ' Leaves ESTABLISHING as a whole, which also exits SENDING_STATUS and resets
            ' RtsCurrent_ESTABLISHING. The top state stays ACTIVE, and ESTABLISHED becomes the
            ' ACTIVE substate.
            RtsExit_ESTABLISHING()
            ' State Exit 
            RtsNotify(Me, NotifyEnum.Step, "0b79334c-e72d-49d0-b8a8-5731c6d0ffc7", 0, NullString)
            ' Step End
            P1inout.SendEvent(New Msg_Initialisation_Completed)
            ' Action - Send a message
            RtsEnter_ESTABLISHED()
            RetValue = True
        Else
            RetValue = False
        End If
    End Sub

    ''' <summary>
    ''' In NOT_READY_FOR_PDI the check is refused: P1inout gets Msg_PDI_Not_Available and the
    ''' machine suspends. In READY_FOR_PDI the requested version is stored, p2inout is told the
    ''' connection started, and ACTIVE is entered by default, which compares the versions in
    ''' RtsDefault_ESTABLISHING. The NO_SCP states, SUSPENDED and ACTIVE return False.
    ''' </summary>
    Private Sub RtsCd_PDI_Version_Check_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean, ByVal PDI_Version As String)
        If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI) Then
            RtsNotify(Me, NotifyEnum.Exit, "d0ac6499-0795-4a81-aac7-695f2bd8671e", 0, NullString)
            ' Exit section
            RtsExitSSOf_NOT_READY_FOR_PDI()
            ' State Exit 
            RtsNotify(Me, NotifyEnum.Step, "5213f098-1160-4c7a-8733-9feaa3214300", 0, NullString)
            ' Step End
            P1inout.SendEvent(New Msg_PDI_Not_Available)
            ' Action - Send a message
            RtsEnter_SUSPENDED()
            RetValue = True
        Else
            If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI) Then
                RtsNotify(Me, NotifyEnum.Exit, "7d9586c7-d170-4d6e-8126-65f5bc706506", 0, NullString)
                ' Exit section
                RtsExitSSOf_READY_FOR_PDI()
                ' State Exit 
                RtsNotify(Me, NotifyEnum.Step, "631e67a7-1845-4cde-bb42-9057f6a1fdba", 0, NullString)
                ' Step End
                Mem_PDI_Version = PDI_Version
                ' Mem_PDI_Version is already updated at this point. This matters because
                ' RtsDefault_ACTIVE reads it at the version choice point.
                p2inout.SendEvent(New PDI_Connection_Started)
                ' Action - Send a message
                ' PDI Connection Start
                RtsDefault_ACTIVE()
                RetValue = True
            Else
                RetValue = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' NOT_READY_FOR_PDI and NOT_READY_FOR_PDI_NO_SCP move to their READY counterparts, keeping the
    ''' SCP half. SUSPENDED also goes to READY_FOR_PDI, not the NO_SCP variant, and announces
    ''' Msg_PDI_Available on P1inout. Other states return False.
    ''' </summary>
    Private Sub RtsReady_For_PDI_Connection_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean)
        If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI) Then
            RtsNotify(Me, NotifyEnum.Exit, "d0ac6499-0795-4a81-aac7-695f2bd8671e", 0, NullString)
            ' Exit section
            RtsExitSSOf_NOT_READY_FOR_PDI()
            ' State Exit 
            RtsNotify(Me, NotifyEnum.Step, "eb4f608f-1b6b-442f-8ea0-3b3022a1614a", 0, NullString)
            ' Step End
            RtsEnter_READY_FOR_PDI()
            RetValue = True
        Else
            If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI_NO_SCP) Then
                RtsNotify(Me, NotifyEnum.Exit, "ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c", 0, NullString)
                ' Exit section
                RtsExitSSOf_NOT_READY_FOR_PDI_NO_SCP()
                ' State Exit 
                RtsNotify(Me, NotifyEnum.Step, "bc8abb6b-16ab-423b-b975-1937acf9a59f", 0, NullString)
                ' Step End
                RtsEnter_READY_FOR_PDI_NO_SCP()
                RetValue = True
            Else
                If (RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_SUSPENDED) Then
                    RtsNotify(Me, NotifyEnum.Exit, "19e3cba6-a28d-4995-a341-c70f948e1f3a", 0, NullString)
                    ' Exit section
                    RtsExitSSOf_SUSPENDED()
                    ' State Exit 
                    RtsNotify(Me, NotifyEnum.Step, "f1767999-5070-4de6-a59d-ea01eebbc93e", 0, NullString)
                    ' Step End
                    P1inout.SendEvent(New Msg_PDI_Available)
                    ' Action - Send a message
                    RtsEnter_READY_FOR_PDI()
                    RetValue = True
                Else
                    RetValue = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaves whichever ACTIVE substate is current, which cascades into the substates of
    ''' ESTABLISHING, then marks the ACTIVE level as NotIn. It also records ACTIVE in
    ''' OperatedStates, so a change event in the same pass cannot act on ACTIVE again.
    ''' </summary>
    Private Sub RtsExitSSOf_ACTIVE()
        If Not OperatedStates.Contains("a18ccae4-b6fc-454c-b859-0d51f9c1995b|") Then
            OperatedStates += "a18ccae4-b6fc-454c-b859-0d51f9c1995b|"
        End If

        Select Case RtsCurrent_ACTIVE
            Case RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING
                RtsExit_ESTABLISHING()

            Case RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHED
                RtsExit_ESTABLISHED()
        End Select

        RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_NotIn_ACTIVE
        ' State leave action section

    End Sub

    ''' <summary>
    ''' Leaf states only record themselves here; there is no leave action.
    ''' </summary>
    Private Sub RtsExitSSOf_NOT_READY_FOR_PDI()
        If Not OperatedStates.Contains("d0ac6499-0795-4a81-aac7-695f2bd8671e|") Then
            OperatedStates += "d0ac6499-0795-4a81-aac7-695f2bd8671e|"
        End If

        ' State leave action section

    End Sub

    Private Sub RtsExitSSOf_NOT_READY_FOR_PDI_NO_SCP()
        If Not OperatedStates.Contains("ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c|") Then
            OperatedStates += "ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c|"
        End If

        ' State leave action section

    End Sub

    Private Sub RtsExitSSOf_READY_FOR_PDI()
        If Not OperatedStates.Contains("7d9586c7-d170-4d6e-8126-65f5bc706506|") Then
            OperatedStates += "7d9586c7-d170-4d6e-8126-65f5bc706506|"
        End If

        ' State leave action section

    End Sub

    Private Sub RtsExitSSOf_READY_FOR_PDI_NO_SCP()
        If Not OperatedStates.Contains("c6891d21-0341-46db-8fcf-8542ec06d9a6|") Then
            OperatedStates += "c6891d21-0341-46db-8fcf-8542ec06d9a6|"
        End If

        ' State leave action section

    End Sub

    Private Sub RtsExitSSOf_SUSPENDED()
        If Not OperatedStates.Contains("19e3cba6-a28d-4995-a341-c70f948e1f3a|") Then
            OperatedStates += "19e3cba6-a28d-4995-a341-c70f948e1f3a|"
        End If

        ' State leave action section

    End Sub

    ''' <summary>
    ''' The cascade for ESTABLISHING. The reset afterwards ensures RtsCurrent_ESTABLISHING reads
    ''' NotIn whenever ESTABLISHING is not active.
    ''' </summary>
    Private Sub RtsExitSSOf_ESTABLISHING()
        If Not OperatedStates.Contains("934edf42-0231-4aa8-8619-acc8e372638d|") Then
            OperatedStates += "934edf42-0231-4aa8-8619-acc8e372638d|"
        End If

        Select Case RtsCurrent_ESTABLISHING
            Case RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_READY_FOR_INITIALISATION
                RtsExit_READY_FOR_INITIALISATION()

            Case RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_SENDING_STATUS
                RtsExit_SENDING_STATUS()

            Case RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_VERSION_UNEQUAL
                RtsExit_VERSION_UNEQUAL()
        End Select

        RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_NotIn_ESTABLISHING
        ' State leave action section

    End Sub

    Private Sub RtsExitSSOf_ESTABLISHED()
        If Not OperatedStates.Contains("31dca9ac-8214-4192-aae9-ca4acdd441ba|") Then
            OperatedStates += "31dca9ac-8214-4192-aae9-ca4acdd441ba|"
        End If

        ' State leave action section

    End Sub

    Private Sub RtsExitSSOf_READY_FOR_INITIALISATION()
        If Not OperatedStates.Contains("06869a26-5c83-4188-9e40-7a9bfc6b1837|") Then
            OperatedStates += "06869a26-5c83-4188-9e40-7a9bfc6b1837|"
        End If

        ' State leave action section

    End Sub

    Private Sub RtsExitSSOf_SENDING_STATUS()
        If Not OperatedStates.Contains("201ad4bd-4e5f-4ede-8224-164d12195079|") Then
            OperatedStates += "201ad4bd-4e5f-4ede-8224-164d12195079|"
        End If

        ' State leave action section

    End Sub

    Private Sub RtsExitSSOf_VERSION_UNEQUAL()
        If Not OperatedStates.Contains("09581792-b5ef-4212-a501-ba79efd84fb2|") Then
            OperatedStates += "09581792-b5ef-4212-a501-ba79efd84fb2|"
        End If

        ' State leave action section

    End Sub


    ''' <summary>
    ''' Stores the new time and returns a fixed TTL of 10000. No transition in this machine depends
    ''' on elapsed time.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        Dim NewTTL As Duration = 10000.0
        CurrentTime = NewCurrentTime
        TTL = NewTTL
    End Sub
    Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        ' On the first call only, completion passes run with change events off. This takes the
        ' initial transition into NOT_READY_FOR_PDI_NO_SCP before any message is handled.
        If SMStarted = False Then
            Dim ChangeEventsActive As Boolean = True
            While (ChangeEventsActive)
                RtsRunToCompletion(ChangeEventsActive)
            End While
            SMStarted = True
        End If
        ' Queued messages are handled before the inputs are sampled. A message and an input edge
        ' in the same step are therefore applied message first.
        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub
    ''' <summary>
    ''' Turns input edges into change-event transitions once per step. It computes nine edge flags,
    ''' runs nine passes, saves the values for the next call, then replays edges that the port
    ''' masking reveals, one trigger at a time, and finally clears all the flags.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim ChangeEvents As Boolean = False
        Dim Expr1, Expr2, Expr3, Expr4, Expr5, Expr6, Expr7, Expr8, Expr9 As Boolean

        ' Each flag is a rising edge of its input, measured against the value saved at the end of
        ' the previous call. T10 feeds four flags and T5 feeds two, one for each state that reacts
        ' to them. For example, if the terminated input was False last step and is True now, flags
        ' 7, 1, 5 and 9 are all True, and whichever of READY_FOR_PDI, ACTIVE, NOT_READY_FOR_PDI or
        ' SUSPENDED is current reacts.
        Expr1 = CType(T20in_Protocol_Error.GetLatchedValue, Boolean)
        ChgFlg2 = EvalTrigger(Expr1, ChgFlgLast2)
        Expr2 = CType(T22in_Content_Telegram_Error.GetLatchedValue, Boolean)
        ChgFlg4 = EvalTrigger(Expr2, ChgFlgLast4)
        Expr3 = CType(T10in_SCP_Connection_Terminated.GetLatchedValue, Boolean)
        ChgFlg7 = EvalTrigger(Expr3, ChgFlgLast7)
        Expr4 = CType(T10in_SCP_Connection_Terminated.GetLatchedValue, Boolean)
        ChgFlg1 = EvalTrigger(Expr4, ChgFlgLast1)
        Expr5 = CType(T21in_Formal_Telegram_Error.GetLatchedValue, Boolean)
        ChgFlg3 = EvalTrigger(Expr5, ChgFlgLast3)
        Expr6 = CType(T5in_SCP_Connection_Established.GetLatchedValue, Boolean)
        ChgFlg8 = EvalTrigger(Expr6, ChgFlgLast8)
        Expr7 = CType(T10in_SCP_Connection_Terminated.GetLatchedValue, Boolean)
        ChgFlg5 = EvalTrigger(Expr7, ChgFlgLast5)
        Expr8 = CType(T5in_SCP_Connection_Established.GetLatchedValue, Boolean)
        ChgFlg6 = EvalTrigger(Expr8, ChgFlgLast6)
        Expr9 = CType(T10in_SCP_Connection_Terminated.GetLatchedValue, Boolean)
        ChgFlg9 = EvalTrigger(Expr9, ChgFlgLast9)

        ' Nine passes, each taking at most one transition, let a chain of change-event transitions
        ' settle within one step. Clearing OperatedStates first, together with the guard in
        ' SenseTrigger, stops a state entered in an earlier pass from being left again. For
        ' example, from READY_FOR_PDI_NO_SCP, established and terminated edges arriving together
        ' lead to READY_FOR_PDI. The terminated flag then cannot move the machine straight back,
        ' because READY_FOR_PDI is already recorded.
        OperatedStates = ""
        RtsRunToCompletion(ChangeEvents, True)
        RtsRunToCompletion(ChangeEvents, True)
        RtsRunToCompletion(ChangeEvents, True)
        RtsRunToCompletion(ChangeEvents, True)
        RtsRunToCompletion(ChangeEvents, True)
        RtsRunToCompletion(ChangeEvents, True)
        RtsRunToCompletion(ChangeEvents, True)
        RtsRunToCompletion(ChangeEvents, True)
        RtsRunToCompletion(ChangeEvents, True)

        ' Saved after the passes, so the next call detects edges against this call's values; an
        ' input that stays True produces no new edge.
        ChgFlgLast2 = Expr1
        ChgFlgLast4 = Expr2
        ChgFlgLast7 = Expr3
        ChgFlgLast1 = Expr4
        ChgFlgLast3 = Expr5
        ChgFlgLast8 = Expr6
        ChgFlgLast5 = Expr7
        ChgFlgLast6 = Expr8
        ChgFlgLast9 = Expr9

        ' Loops while any input port's Decrement returns True. Inside the loop, each trigger input
        ' is read once with the ports masked and once unmasked. A trigger fires again only if its
        ' flag was set, the unmasked value is True and the masked value is False. Each such firing
        ' sets just that one flag, clears OperatedStates and runs a single pass, so each input
        ' acts alone.
        While DecrementInPorts()
            MaskInPorts(True)
            Dim ExprMasked1, ExprMasked2, ExprMasked3, ExprMasked4, ExprMasked5, ExprMasked6, ExprMasked7, ExprMasked8, ExprMasked9 As Boolean
            ExprMasked1 = CType(T20in_Protocol_Error.GetLatchedValue, Boolean)
            ExprMasked2 = CType(T22in_Content_Telegram_Error.GetLatchedValue, Boolean)
            ExprMasked3 = CType(T10in_SCP_Connection_Terminated.GetLatchedValue, Boolean)
            ExprMasked4 = CType(T10in_SCP_Connection_Terminated.GetLatchedValue, Boolean)
            ExprMasked5 = CType(T21in_Formal_Telegram_Error.GetLatchedValue, Boolean)
            ExprMasked6 = CType(T5in_SCP_Connection_Established.GetLatchedValue, Boolean)
            ExprMasked7 = CType(T10in_SCP_Connection_Terminated.GetLatchedValue, Boolean)
            ExprMasked8 = CType(T5in_SCP_Connection_Established.GetLatchedValue, Boolean)
            ExprMasked9 = CType(T10in_SCP_Connection_Terminated.GetLatchedValue, Boolean)
            MaskInPorts(False)
            Dim ExprUnMasked1, ExprUnMasked2, ExprUnMasked3, ExprUnMasked4, ExprUnMasked5, ExprUnMasked6, ExprUnMasked7, ExprUnMasked8, ExprUnMasked9 As Boolean
            ExprUnMasked1 = CType(T20in_Protocol_Error.GetLatchedValue, Boolean)
            ExprUnMasked2 = CType(T22in_Content_Telegram_Error.GetLatchedValue, Boolean)
            ExprUnMasked3 = CType(T10in_SCP_Connection_Terminated.GetLatchedValue, Boolean)
            ExprUnMasked4 = CType(T10in_SCP_Connection_Terminated.GetLatchedValue, Boolean)
            ExprUnMasked5 = CType(T21in_Formal_Telegram_Error.GetLatchedValue, Boolean)
            ExprUnMasked6 = CType(T5in_SCP_Connection_Established.GetLatchedValue, Boolean)
            ExprUnMasked7 = CType(T10in_SCP_Connection_Terminated.GetLatchedValue, Boolean)
            ExprUnMasked8 = CType(T5in_SCP_Connection_Established.GetLatchedValue, Boolean)
            ExprUnMasked9 = CType(T10in_SCP_Connection_Terminated.GetLatchedValue, Boolean)
            Dim ExprOld1, ExprOld2, ExprOld3, ExprOld4, ExprOld5, ExprOld6, ExprOld7, ExprOld8, ExprOld9 As Boolean
            ' The flags are captured before any firing in this iteration, because each firing
            ' block below overwrites all nine flags.
            ExprOld1 = ChgFlg2
            ExprOld2 = ChgFlg4
            ExprOld3 = ChgFlg7
            ExprOld4 = ChgFlg1
            ExprOld5 = ChgFlg3
            ExprOld6 = ChgFlg8
            ExprOld7 = ChgFlg5
            ExprOld8 = ChgFlg6
            ExprOld9 = ChgFlg9
            If ExprOld1 And ExprUnMasked1 And Not ExprMasked1 Then
                ChgFlg2 = True
                ChgFlg4 = False
                ChgFlg7 = False
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg8 = False
                ChgFlg5 = False
                ChgFlg6 = False
                ChgFlg9 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEvents, True)

            End If
            If ExprOld2 And ExprUnMasked2 And Not ExprMasked2 Then
                ChgFlg2 = False
                ChgFlg4 = True
                ChgFlg7 = False
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg8 = False
                ChgFlg5 = False
                ChgFlg6 = False
                ChgFlg9 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEvents, True)

            End If
            If ExprOld3 And ExprUnMasked3 And Not ExprMasked3 Then
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg7 = True
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg8 = False
                ChgFlg5 = False
                ChgFlg6 = False
                ChgFlg9 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEvents, True)

            End If
            If ExprOld4 And ExprUnMasked4 And Not ExprMasked4 Then
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg7 = False
                ChgFlg1 = True
                ChgFlg3 = False
                ChgFlg8 = False
                ChgFlg5 = False
                ChgFlg6 = False
                ChgFlg9 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEvents, True)

            End If
            If ExprOld5 And ExprUnMasked5 And Not ExprMasked5 Then
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg7 = False
                ChgFlg1 = False
                ChgFlg3 = True
                ChgFlg8 = False
                ChgFlg5 = False
                ChgFlg6 = False
                ChgFlg9 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEvents, True)

            End If
            If ExprOld6 And ExprUnMasked6 And Not ExprMasked6 Then
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg7 = False
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg8 = True
                ChgFlg5 = False
                ChgFlg6 = False
                ChgFlg9 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEvents, True)

            End If
            If ExprOld7 And ExprUnMasked7 And Not ExprMasked7 Then
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg7 = False
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg8 = False
                ChgFlg5 = True
                ChgFlg6 = False
                ChgFlg9 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEvents, True)

            End If
            If ExprOld8 And ExprUnMasked8 And Not ExprMasked8 Then
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg7 = False
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg8 = False
                ChgFlg5 = False
                ChgFlg6 = True
                ChgFlg9 = False
                OperatedStates = ""
                RtsRunToCompletion(ChangeEvents, True)

            End If
            If ExprOld9 And ExprUnMasked9 And Not ExprMasked9 Then
                ChgFlg2 = False
                ChgFlg4 = False
                ChgFlg7 = False
                ChgFlg1 = False
                ChgFlg3 = False
                ChgFlg8 = False
                ChgFlg5 = False
                ChgFlg6 = False
                ChgFlg9 = True
                OperatedStates = ""
                RtsRunToCompletion(ChangeEvents, True)

            End If
        End While
        ' The flags last only for this call; the next call recomputes them from the inputs and the
        ' saved ChgFlgLast values.
        ChgFlg2 = False
        ChgFlg4 = False
        ChgFlg7 = False
        ChgFlg1 = False
        ChgFlg3 = False
        ChgFlg8 = False
        ChgFlg5 = False
        ChgFlg6 = False
        ChgFlg9 = False


    End Sub
    ''' <summary>
    ''' A change-event transition fires only when change events are on, the state has not been
    ''' entered or left in this pass, and its edge flag is set. For example, with the READY_FOR_PDI
    ''' id in OperatedStates, a True ChgFlg7 yields False for that state.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        Dim myRetVal As Boolean = False
        If ChangeEventActive Then
            If Not (OperatedStates.Contains(ThisState & "|")) Then
                If ExprValue Then
                    myRetVal = True
                End If
            End If
        End If
        Return myRetVal

    End Function
    ''' <summary>
    ''' Rising-edge test: True only when the last value was False and the current value is True.
    ''' True followed by True, a fall, or a steady False all give False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        ' Detect change of value or event 
        Dim myRetVal As Boolean = False
        If (ExprValue) And Not LastExprValue Then
            myRetVal = True
        End If
        Return myRetVal
    End Function

    ''' <summary>
    ''' Calls Decrement on all seven inputs and reports whether any returned True. VB Or does not
    ''' short-circuit, so every port is decremented even after one has returned True.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        Dim myRetVal = False
        myRetVal = myRetVal Or D3in_Con_PDI_Version.Decrement()

        myRetVal = myRetVal Or D4in_Con_Checksum_Data.Decrement()

        myRetVal = myRetVal Or T10in_SCP_Connection_Terminated.Decrement()

        myRetVal = myRetVal Or T20in_Protocol_Error.Decrement()

        myRetVal = myRetVal Or T21in_Formal_Telegram_Error.Decrement()

        myRetVal = myRetVal Or T22in_Content_Telegram_Error.Decrement()

        myRetVal = myRetVal Or T5in_SCP_Connection_Established.Decrement()

        Return myRetVal
    End Function
    ''' <summary>
    ''' Applies the same mask setting to all seven inputs. RunChangeEvents turns masking on to read
    ''' masked values and off again before reading unmasked ones.
    ''' </summary>
    Public Sub MaskInPorts(ByVal What As Boolean)

        D3in_Con_PDI_Version.Mask(What)

        D4in_Con_Checksum_Data.Mask(What)

        T10in_SCP_Connection_Terminated.Mask(What)

        T20in_Protocol_Error.Mask(What)

        T21in_Formal_Telegram_Error.Mask(What)

        T22in_Content_Telegram_Error.Mask(What)

        T5in_SCP_Connection_Established.Mask(What)

    End Sub

    ''' <summary>
    ''' Overridable so that a derived class can supply another queue; SMQueueStep drains whatever
    ''' this returns.
    ''' </summary>
    Public Overridable Function GetQueue() As SMSupport.SMQueue
        Return TheQueue
    End Function

    ''' <summary>
    ''' NotIn_ACTIVE marks that ACTIVE is not the current top state; RtsExitSSOf_ACTIVE and
    ''' SMGInitialize set it.
    ''' </summary>
    Public Enum RtsF_SCI_EfeS_SecACTIVE_States As Integer
        RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING = 0
        RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHED = 1
        RtsF_SCI_EfeS_SecACTIVE_States_NotIn_ACTIVE = 2
    End Enum

    ''' <summary>
    ''' NotIn_ESTABLISHING marks that ESTABLISHING is not the current ACTIVE substate;
    ''' RtsExitSSOf_ESTABLISHING and SMGInitialize set it.
    ''' </summary>
    Public Enum RtsF_SCI_EfeS_SecESTABLISHING_States As Integer
        RtsF_SCI_EfeS_SecESTABLISHING_States_READY_FOR_INITIALISATION = 0
        RtsF_SCI_EfeS_SecESTABLISHING_States_SENDING_STATUS = 1
        RtsF_SCI_EfeS_SecESTABLISHING_States_VERSION_UNEQUAL = 2
        RtsF_SCI_EfeS_SecESTABLISHING_States_NotIn_ESTABLISHING = 3
    End Enum

    ''' <summary>
    ''' NotIn_F_SCI_EfeS_Sec is the value SMGInitialize sets. RtsRunToCompletion treats it as the
    ''' cue for the initial transition.
    ''' </summary>
    Public Enum RtsF_SCI_EfeS_Sec_States As Integer
        RtsF_SCI_EfeS_Sec_States_ACTIVE = 0
        RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI = 1
        RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI_NO_SCP = 2
        RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI = 3
        RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI_NO_SCP = 4
        RtsF_SCI_EfeS_Sec_States_SUSPENDED = 5
        RtsF_SCI_EfeS_Sec_States_NotIn_F_SCI_EfeS_Sec = 6
    End Enum

End Class
End Namespace
