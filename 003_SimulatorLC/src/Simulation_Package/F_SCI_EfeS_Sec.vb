' Models the security-layer side of a point-to-point interface connection as a hierarchical state
' machine. The top level moves between the ready, not-ready, suspended and ACTIVE states, and
' ACTIVE nests ESTABLISHING and ESTABLISHED, with three further states inside ESTABLISHING. Queued
' messages reach the machine through F_SCI_EfeS_SecSMQueue.DispatchOne, which calls the matching
' public Rts* method; that method takes the RtsBusy lock and runs a state-specific handler. Once
' per step, SMQueueStep drains the queue and then calls RunChangeEvents, which turns rising edges
' on the pulsed inputs into change-triggered transitions. Every transition reports progress
' through port events, the d50out state text and the d60out close-reason text. SMGInitialize must
' run first so that the first SMQueueStep starts from the NotIn states.
Imports SMSupport
Imports SMSupport.RtsBase
Imports SySimFWK
Imports SimSupport
Imports SimSupport.SimPrimitives
Imports System.ComponentModel
Imports EULYNX_Profile.Data_Types

Namespace Simulation_Package
<ToolboxItem(False)>
Public Class F_SCI_EfeS_Sec
    Implements SMQueued

    ''' <summary>
    ''' Top-level state. Value 0 is ACTIVE, so a field that has not been initialised reads as
    ''' ACTIVE. SMGInitialize sets NotIn_F_SCI_EfeS_Sec explicitly to avoid this.
    ''' </summary>
    Public Enum RtsF_SCI_EfeS_Sec_States
        RtsF_SCI_EfeS_Sec_States_ACTIVE = 0
        RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI = 1
        RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI_NO_SCP = 2
        RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI = 3
        RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI_NO_SCP = 4
        RtsF_SCI_EfeS_Sec_States_SUSPENDED = 5
        RtsF_SCI_EfeS_Sec_States_NotIn_F_SCI_EfeS_Sec = 6
    End Enum
    ''' <summary>
    ''' Substate of ACTIVE. It is meaningful only while the top level is ACTIVE, and
    ''' RtsExitSSOf_ACTIVE resets it to NotIn_ACTIVE on every exit from ACTIVE.
    ''' </summary>
    Public Enum RtsF_SCI_EfeS_SecACTIVE_States
        RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING = 0
        RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHED = 1
        RtsF_SCI_EfeS_SecACTIVE_States_NotIn_ACTIVE = 2
    End Enum
    ''' <summary>
    ''' Substate of ESTABLISHING. It is reset to NotIn_ESTABLISHING by RtsExitSSOf_ESTABLISHING, so
    ''' a fresh entry into ACTIVE never sees a leftover value.
    ''' </summary>
    Public Enum RtsF_SCI_EfeS_SecESTABLISHING_States
        RtsF_SCI_EfeS_SecESTABLISHING_States_READY_FOR_INITIALISATION = 0
        RtsF_SCI_EfeS_SecESTABLISHING_States_SENDING_STATUS = 1
        RtsF_SCI_EfeS_SecESTABLISHING_States_VERSION_UNEQUAL = 2
        RtsF_SCI_EfeS_SecESTABLISHING_States_NotIn_ESTABLISHING = 3
    End Enum

    ''' <summary>
    ''' The current top-level state. RtsExit_* leaves it unchanged, and only the RtsEnter_* that
    ''' follows overwrites it, so between the exit and the entry it still reads as the old state.
    ''' </summary>
    Private RtsCurrent_F_SCI_EfeS_Sec As RtsF_SCI_EfeS_Sec_States

    Private RtsCurrent_ACTIVE As RtsF_SCI_EfeS_SecACTIVE_States

    Private RtsCurrent_ESTABLISHING As RtsF_SCI_EfeS_SecESTABLISHING_States

    ''' <summary>
    ''' Lock held around initialisation and around each call event, so a call event runs to
    ''' completion before the next one starts.
    ''' </summary>
    Private RtsBusy As RtsSemaphore

    ''' <summary>
    ''' Each numbered pair belongs to one change trigger. ChgFlgLastN keeps the input value sampled
    ''' at the previous step, and ChgFlgN is True only for a rising edge in this step. Flags 1, 5, 7
    ''' and 9 all watch T10in_SCP_Connection_Terminated, flags 6 and 8 watch
    ''' T5in_SCP_Connection_Established, and 2, 3 and 4 watch T20, T21 and T22.
    ''' </summary>
    Private ChgFlgLast2,
    ChgFlg2 As Boolean

    Private ChgFlgLast4,
    ChgFlg4 As Boolean

    Private ChgFlgLast7,
    ChgFlg7 As Boolean

    Private ChgFlgLast1,
    ChgFlg1 As Boolean

    Private ChgFlgLast3,
    ChgFlg3 As Boolean

    Private ChgFlgLast8,
    ChgFlg8 As Boolean

    Private ChgFlgLast5,
    ChgFlg5 As Boolean

    Private ChgFlgLast6,
    ChgFlg6 As Boolean

    Private ChgFlgLast9,
    ChgFlg9 As Boolean


    Private Const TickDivider As Single = 0.05
    ''' <summary>
    ''' Set by SMGInitialize and then updated by SMStep with the time passed in each step.
    ''' </summary>
    Private CurrentTime As Time
    ''' <summary>
    ''' Pipe-terminated list of the state identifiers that have been entered or exited since it was
    ''' last cleared. SenseTrigger refuses to fire from any state in this list, so a state reached
    ''' during the current change-event pass cannot be left again in that same pass.
    ''' </summary>
    Private OperatedStates As String = ""
    Private SMStarted As Boolean
    ''' <summary>
    ''' Sender of the message being dispatched, stored by DispatchOne before the handler runs.
    ''' </summary>
    Protected Sender As Object
    ''' <summary>
    ''' Per-instance message queue. SMQueueStep reaches it through GetQueue, so an override of
    ''' GetQueue changes which queue is drained.
    ''' </summary>
    Private TheQueue As New F_SCI_EfeS_SecSMQueue
    Private WithEvents SimCore As OSimDeviceCore


    ''' <summary>
    ''' p2inout receives the connection lifecycle events (started, established, closed, released for
    ''' maintenance). P1inout receives the Msg_* protocol messages, and p3inout receives the request
    ''' to start a status report.
    ''' </summary>
    Protected p2inout As OInputOutputPort(Of EST_SCI_GEN)
    Protected D3in_Con_PDI_Version As OInputPort(Of String)
    Protected D4in_Con_Checksum_Data As OInputPort(Of String)
    Protected T20in_Protocol_Error As OInputPort(Of PulsedIn)
    Protected T21in_Formal_Telegram_Error As OInputPort(Of PulsedIn)
    Protected T22in_Content_Telegram_Error As OInputPort(Of PulsedIn)
    ''' <summary>
    ''' Carries the name of the innermost state just entered; ACTIVE and ESTABLISHING themselves
    ''' write nothing to it.
    ''' </summary>
    Protected d50out_PDI_Connection_State As OOutputPort(Of String)
    Protected T5in_SCP_Connection_Established As OInputPort(Of PulsedIn)
    Protected T10in_SCP_Connection_Terminated As OInputPort(Of PulsedIn)
    Protected T12out_Terminate_SCP_Connection As OOutputPort(Of PulsedOut)

    ''' <summary>
    ''' Expected interface version. cOp1_init loads it from D3in at start, and a version-check call
    ''' event overwrites it just before ACTIVE is entered. RtsDefault_ESTABLISHING then compares it
    ''' with the current D3in value.
    ''' </summary>
    Private Mem_PDI_Version As String

    Protected P1inout As OInputOutputPort(Of SCI_GEN)
    Protected p3inout As OInputOutputPort(Of F_SCI_Specific)
    ''' <summary>
    ''' Text naming why the connection closed. It is written only on transitions out of ACTIVE that
    ''' go to READY_FOR_PDI.
    ''' </summary>
    Protected d60out_PDI_Close_Reason As OOutputPort(Of String)


    ''' <summary>
    ''' Action of the initial transition, so the expected version starts out equal to whatever D3in
    ''' holds at that moment.
    ''' </summary>
    Public Sub cOp1_init()

        Mem_PDI_Version = D3in_Con_PDI_Version.GetLatchedValue()

    End Sub

    ''' <summary>
    ''' Performs at most one transition per call and reports it in RetValue, so callers loop or
    ''' repeat the call until it returns False. The branches are tested in a fixed order. In ACTIVE,
    ''' flag 1 (SCP terminated) is checked before the error flags, so if T10 and T20 both rise in
    ''' one step the connection goes to READY_FOR_PDI_NO_SCP and the protocol-error path is not
    ''' taken.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)

        Dim ThisState As String = vbNullString

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then

            ThisState = "a18ccae4-b6fc-454c-b859-0d51f9c1995b"

            ' SenseTrigger fires only when ChangeEventsActive is True. When the call-event methods
            ' call this with the default False, none of the change-triggered branches can fire.
            If SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState) Then

                ' RtsExit_ACTIVE also exits whichever ESTABLISHING or ESTABLISHED substate is
                ' current, so the nested state fields end up at their NotIn values before the new
                ' top-level state is entered.
                RtsExit_ACTIVE()

                RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "fbcd480d-e03e-49f2-a240-67940ffebbbc", 0)

                p2inout.SendEvent(New PDI_Connection_Closed)

                RtsEnter_READY_FOR_PDI_NO_SCP()

                RetValue = True

                Exit Sub

            End If

        End If

        ' Each error input has its own branch. In every case a Msg_Reset_PDI with the matching
        ' ResetReason goes to P1inout, PDI_Connection_Closed goes to p2inout, and the close reason
        ' is written before READY_FOR_PDI is entered. Only the reason value and the text differ
        ' between the branches.
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then

            ThisState = "a18ccae4-b6fc-454c-b859-0d51f9c1995b"

            If SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState) Then

                RtsExit_ACTIVE()

                RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "a19069bc-a83a-4b6a-8182-9c45e42e169f", 0)

                P1inout.SendEvent(New Msg_Reset_PDI(ResetReason.ProtocolError))

                p2inout.SendEvent(New PDI_Connection_Closed)

                d60out_PDI_Close_Reason.SetValue("EfeS Protocol Error")

                RtsEnter_READY_FOR_PDI()

                RetValue = True

                Exit Sub

            End If

        End If

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then

            ThisState = "a18ccae4-b6fc-454c-b859-0d51f9c1995b"

            If SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState) Then

                RtsExit_ACTIVE()

                RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "625f267b-e1d5-4baf-bd34-bd7cd77ecbe3", 0)

                P1inout.SendEvent(New Msg_Reset_PDI(ResetReason.FormalTelegramError))

                p2inout.SendEvent(New PDI_Connection_Closed)

                d60out_PDI_Close_Reason.SetValue("EfeS Formal Telegram Error")

                RtsEnter_READY_FOR_PDI()

                RetValue = True

                Exit Sub

            End If

        End If

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then

            ThisState = "a18ccae4-b6fc-454c-b859-0d51f9c1995b"

            If SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState) Then

                RtsExit_ACTIVE()

                RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "990ea904-c48b-4217-89d9-0f2111b007ce", 0)

                P1inout.SendEvent(New Msg_Reset_PDI(ResetReason.ContentTelegramError))

                p2inout.SendEvent(New PDI_Connection_Closed)

                d60out_PDI_Close_Reason.SetValue("EfeS Content Telegram Error")

                RtsEnter_READY_FOR_PDI()

                RetValue = True

                Exit Sub

            End If

        End If

        ' Initial transition. It needs no trigger and is the only branch that can fire with
        ' ChangeEventsActive False, which is why SMQueueStep's first loop performs it and then
        ' stops.
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NotIn_F_SCI_EfeS_Sec Then

            ThisState = "34a063bd-6cc8-4705-b822-38a697b5a9ca"

            RtsNotify(Me, NotifyEnum.RtsNotifyEnterState, "34a063bd-6cc8-4705-b822-38a697b5a9ca", 0)

            RtsNotify(Me, NotifyEnum.RtsNotifyExitState, "34a063bd-6cc8-4705-b822-38a697b5a9ca", 0)

            RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "a5e3e1b2-c614-49e0-9bc0-9033a15463c2", 0)

            ' Runs before NOT_READY_FOR_PDI_NO_SCP is entered, so Mem_PDI_Version is set before
            ' any version check can occur.
            cOp1_init()

            RtsEnter_NOT_READY_FOR_PDI_NO_SCP()

            RetValue = True

            Exit Sub

        End If

        ' Losing SCP while not ready moves the machine to the NO_SCP twin of that state. The
        ' branch for NOT_READY_FOR_PDI_NO_SCP below undoes this when SCP is established.
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI Then

            ThisState = "d0ac6499-0795-4a81-aac7-695f2bd8671e"

            If SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState) Then

                RtsExit_NOT_READY_FOR_PDI()

                RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "817c5620-a5d8-460c-97ab-101c24fc435b", 0)

                RtsEnter_NOT_READY_FOR_PDI_NO_SCP()

                RetValue = True

                Exit Sub

            End If

        End If

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI_NO_SCP Then

            ThisState = "ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c"

            If SenseTrigger(ChgFlg6, ChangeEventsActive, ThisState) Then

                RtsExit_NOT_READY_FOR_PDI_NO_SCP()

                RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "f53c04ae-b35b-458f-aa29-87925359fa5e", 0)

                RtsEnter_NOT_READY_FOR_PDI()

                RetValue = True

                Exit Sub

            End If

        End If

        ' READY_FOR_PDI and READY_FOR_PDI_NO_SCP swap on the T10 and T5 edges. Because the state
        ' just entered is recorded in OperatedStates, the opposite edge arriving in the same pass
        ' cannot swap it straight back.
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI Then

            ThisState = "7d9586c7-d170-4d6e-8126-65f5bc706506"

            If SenseTrigger(ChgFlg7, ChangeEventsActive, ThisState) Then

                RtsExit_READY_FOR_PDI()

                RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "23573bf1-1c2c-4004-bff3-0db1b4cb9224", 0)

                RtsEnter_READY_FOR_PDI_NO_SCP()

                RetValue = True

                Exit Sub

            End If

        End If

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI_NO_SCP Then

            ThisState = "c6891d21-0341-46db-8fcf-8542ec06d9a6"

            If SenseTrigger(ChgFlg8, ChangeEventsActive, ThisState) Then

                RtsExit_READY_FOR_PDI_NO_SCP()

                RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "63e37261-abaa-42c5-8ffc-418a82c41c65", 0)

                RtsEnter_READY_FOR_PDI()

                RetValue = True

                Exit Sub

            End If

        End If

        ' Losing SCP while suspended goes to NOT_READY_FOR_PDI_NO_SCP, not back to SUSPENDED or to
        ' a ready state.
        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_SUSPENDED Then

            ThisState = "19e3cba6-a28d-4995-a341-c70f948e1f3a"

            If SenseTrigger(ChgFlg9, ChangeEventsActive, ThisState) Then

                RtsExit_SUSPENDED()

                RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "289b51e2-ea2c-47f4-82e4-c0efe1a3b8fe", 0)

                RtsEnter_NOT_READY_FOR_PDI_NO_SCP()

                RetValue = True

                Exit Sub

            End If

        End If

        ' Reached when no branch fired, which ends the caller's loop.
        RetValue = False

    End Sub

    ''' <summary>
    ''' Must run before the first SMQueueStep. The NotIn values written here make the first
    ''' RtsRunToCompletion take the initial transition; without them every state field would read as
    ''' its value 0, and the top level would start in ACTIVE.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)

        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")

        SimInitialize()

        CurrentTime = New Time

        ' Registers the instance together with the attribute getter and setter and the event
        ' injector. The class identifier given here is the one RtsGetAttributeValue returns for
        ' $ClassID.
        RtsNotifySynchronous(Me, NotifyEnum.RtsNotifyRegistration, "f08f6060-1bb8-4cc2-86f2-92124ca69497", 0, NullString, New DInjectEvent(AddressOf RtsInjectEvent), New DGetAttribute(AddressOf RtsGetAttributeValue), New DSetAttribute(AddressOf RtsSetAttributeValue))

        ' The semaphore is created before it is first locked, and the state resets below happen
        ' under that lock.
        RtsCreateSemaphore(RtsBusy)

        RtsLock(RtsBusy)

        RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NotIn_F_SCI_EfeS_Sec

        RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_NotIn_ACTIVE

        RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_NotIn_ESTABLISHING

        RtsUnlock(RtsBusy)

    End Sub

    ''' <summary>
    ''' Only unregisters the instance; the state fields and the queue are left as they are.
    ''' </summary>
    Public Sub SMGTerminate()

        RtsUnregister(Me)

    End Sub


    ''' <summary>
    ''' Each RtsEnter_* follows the same pattern. It records the state in OperatedStates, sends the
    ''' enter notification, tells SimCore which state is active, and then stores the new state
    ''' value. Any port outputs of that state come after these steps.
    ''' </summary>
    Private Sub RtsEnter_ACTIVE()

        ' The trailing pipe is part of the stored entry, so each identifier is added at most once
        ' per pass.
        If Not (OperatedStates.Contains("a18ccae4-b6fc-454c-b859-0d51f9c1995b|")) Then

            OperatedStates &= "a18ccae4-b6fc-454c-b859-0d51f9c1995b|"

        End If

        RtsNotify(Me, NotifyEnum.RtsNotifyEnterState, "a18ccae4-b6fc-454c-b859-0d51f9c1995b", 0)

        SimCore.EnterState("a18ccae4-b6fc-454c-b859-0d51f9c1995b", "ACTIVE")

        ' Only the top level is set here. The ACTIVE substate is chosen afterwards by
        ' RtsDefault_ESTABLISHING.
        RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE

    End Sub


    Private Sub RtsEnter_NOT_READY_FOR_PDI()

        If Not (OperatedStates.Contains("d0ac6499-0795-4a81-aac7-695f2bd8671e|")) Then

            OperatedStates &= "d0ac6499-0795-4a81-aac7-695f2bd8671e|"

        End If

        RtsNotify(Me, NotifyEnum.RtsNotifyEnterState, "d0ac6499-0795-4a81-aac7-695f2bd8671e", 0)

        SimCore.EnterState("d0ac6499-0795-4a81-aac7-695f2bd8671e", "NOT_READY_FOR_PDI")

        RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI

        ' The same value is written again on every entry, so downstream readers always see the
        ' state just entered, even when it is the same state as before.
        d50out_PDI_Connection_State.SetValue("NOT_READY_FOR_PDI")

    End Sub


    Private Sub RtsEnter_NOT_READY_FOR_PDI_NO_SCP()

        If Not (OperatedStates.Contains("ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c|")) Then

            OperatedStates &= "ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c|"

        End If

        RtsNotify(Me, NotifyEnum.RtsNotifyEnterState, "ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c", 0)

        SimCore.EnterState("ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c", "NOT_READY_FOR_PDI_NO_SCP")

        RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI_NO_SCP

        d50out_PDI_Connection_State.SetValue("NOT_READY_FOR_PDI_NO_SCP")

    End Sub


    Private Sub RtsEnter_READY_FOR_PDI()

        If Not (OperatedStates.Contains("7d9586c7-d170-4d6e-8126-65f5bc706506|")) Then

            OperatedStates &= "7d9586c7-d170-4d6e-8126-65f5bc706506|"

        End If

        RtsNotify(Me, NotifyEnum.RtsNotifyEnterState, "7d9586c7-d170-4d6e-8126-65f5bc706506", 0)

        SimCore.EnterState("7d9586c7-d170-4d6e-8126-65f5bc706506", "READY_FOR_PDI")

        RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI

        d50out_PDI_Connection_State.SetValue("READY_FOR_PDI")

    End Sub


    Private Sub RtsEnter_READY_FOR_PDI_NO_SCP()

        If Not (OperatedStates.Contains("c6891d21-0341-46db-8fcf-8542ec06d9a6|")) Then

            OperatedStates &= "c6891d21-0341-46db-8fcf-8542ec06d9a6|"

        End If

        RtsNotify(Me, NotifyEnum.RtsNotifyEnterState, "c6891d21-0341-46db-8fcf-8542ec06d9a6", 0)

        SimCore.EnterState("c6891d21-0341-46db-8fcf-8542ec06d9a6", "READY_FOR_PDI_NO_SCP")

        RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI_NO_SCP

        d50out_PDI_Connection_State.SetValue("READY_FOR_PDI_NO_SCP")

    End Sub


    ''' <summary>
    ''' Reached from ACTIVE by a maintenance release or a not-ready call event, and from
    ''' NOT_READY_FOR_PDI by a version check. SUSPENDED is left again only by a ready call event or
    ''' by losing SCP.
    ''' </summary>
    Private Sub RtsEnter_SUSPENDED()

        If Not (OperatedStates.Contains("19e3cba6-a28d-4995-a341-c70f948e1f3a|")) Then

            OperatedStates &= "19e3cba6-a28d-4995-a341-c70f948e1f3a|"

        End If

        RtsNotify(Me, NotifyEnum.RtsNotifyEnterState, "19e3cba6-a28d-4995-a341-c70f948e1f3a", 0)

        SimCore.EnterState("19e3cba6-a28d-4995-a341-c70f948e1f3a", "SUSPENDED")

        RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_SUSPENDED

        d50out_PDI_Connection_State.SetValue("SUSPENDED")

        ' Entering SUSPENDED always announces the release on p2inout, whichever path led here.
        p2inout.SendEvent(New PDI_Released_For_Maintenance)

    End Sub

    ''' <summary>
    ''' Updates only RtsCurrent_ACTIVE; the inner substate is chosen by the caller,
    ''' RtsDefault_ESTABLISHING.
    ''' </summary>
    Private Sub RtsEnter_ESTABLISHING()

        If Not (OperatedStates.Contains("934edf42-0231-4aa8-8619-acc8e372638d|")) Then

            OperatedStates &= "934edf42-0231-4aa8-8619-acc8e372638d|"

        End If

        RtsNotify(Me, NotifyEnum.RtsNotifyEnterState, "934edf42-0231-4aa8-8619-acc8e372638d", 0)

        SimCore.EnterState("934edf42-0231-4aa8-8619-acc8e372638d", "ACTIVE::ESTABLISHING")

        RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING

    End Sub

    Private Sub RtsEnter_ESTABLISHED()

        If Not (OperatedStates.Contains("31dca9ac-8214-4192-aae9-ca4acdd441ba|")) Then

            OperatedStates &= "31dca9ac-8214-4192-aae9-ca4acdd441ba|"

        End If

        RtsNotify(Me, NotifyEnum.RtsNotifyEnterState, "31dca9ac-8214-4192-aae9-ca4acdd441ba", 0)

        SimCore.EnterState("31dca9ac-8214-4192-aae9-ca4acdd441ba", "ACTIVE::ESTABLISHED")

        RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHED

        ' The state text is written before PDI_Connection_Established is sent, so a receiver of
        ' that event already sees ESTABLISHED on d50out.
        d50out_PDI_Connection_State.SetValue("ESTABLISHED")

        p2inout.SendEvent(New PDI_Connection_Established)

    End Sub

    Private Sub RtsEnter_READY_FOR_INITIALISATION()

        If Not (OperatedStates.Contains("06869a26-5c83-4188-9e40-7a9bfc6b1837|")) Then

            OperatedStates &= "06869a26-5c83-4188-9e40-7a9bfc6b1837|"

        End If

        RtsNotify(Me, NotifyEnum.RtsNotifyEnterState, "06869a26-5c83-4188-9e40-7a9bfc6b1837", 0)

        SimCore.EnterState("06869a26-5c83-4188-9e40-7a9bfc6b1837", "ACTIVE::ESTABLISHING::READY_FOR_INITIALISATION")

        RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_READY_FOR_INITIALISATION

        d50out_PDI_Connection_State.SetValue("READY_FOR_INITIALISATION")

    End Sub

    ''' <summary>
    ''' Reached only from READY_FOR_INITIALISATION through an initialisation request call event.
    ''' </summary>
    Private Sub RtsEnter_SENDING_STATUS()

        If Not (OperatedStates.Contains("201ad4bd-4e5f-4ede-8224-164d12195079|")) Then

            OperatedStates &= "201ad4bd-4e5f-4ede-8224-164d12195079|"

        End If

        RtsNotify(Me, NotifyEnum.RtsNotifyEnterState, "201ad4bd-4e5f-4ede-8224-164d12195079", 0)

        SimCore.EnterState("201ad4bd-4e5f-4ede-8224-164d12195079", "ACTIVE::ESTABLISHING::SENDING_STATUS")

        RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_SENDING_STATUS

        d50out_PDI_Connection_State.SetValue("SENDING_STATUS")

        ' Asks p3inout to start the status report. The Status_Report_Completed call event later
        ' moves the machine from this state to ESTABLISHED.
        p3inout.SendEvent(New Start_Status_Report)

    End Sub

    ''' <summary>
    ''' Terminal inside ESTABLISHING. No call event or trigger moves it to another substate, so only
    ''' a transition that leaves ACTIVE as a whole gets out of it.
    ''' </summary>
    Private Sub RtsEnter_VERSION_UNEQUAL()

        If Not (OperatedStates.Contains("09581792-b5ef-4212-a501-ba79efd84fb2|")) Then

            OperatedStates &= "09581792-b5ef-4212-a501-ba79efd84fb2|"

        End If

        RtsNotify(Me, NotifyEnum.RtsNotifyEnterState, "09581792-b5ef-4212-a501-ba79efd84fb2", 0)

        SimCore.EnterState("09581792-b5ef-4212-a501-ba79efd84fb2", "ACTIVE::ESTABLISHING::VERSION_UNEQUAL")

        RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_VERSION_UNEQUAL

        d50out_PDI_Connection_State.SetValue("VERSION_UNEQUAL")

    End Sub

    ''' <summary>
    ''' Does nothing unless the top level is ACTIVE, so calling it from another state is harmless.
    ''' The exit notification for ACTIVE is sent before its substates are exited.
    ''' </summary>
    Private Sub RtsExit_ACTIVE()

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then

            RtsNotify(Me, NotifyEnum.RtsNotifyExitState, "a18ccae4-b6fc-454c-b859-0d51f9c1995b", 0)

            RtsExitSSOf_ACTIVE()

        End If

    End Sub


    Private Sub RtsExit_NOT_READY_FOR_PDI()

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI Then

            RtsNotify(Me, NotifyEnum.RtsNotifyExitState, "d0ac6499-0795-4a81-aac7-695f2bd8671e", 0)

            RtsExitSSOf_NOT_READY_FOR_PDI()

        End If

    End Sub


    Private Sub RtsExit_NOT_READY_FOR_PDI_NO_SCP()

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI_NO_SCP Then

            RtsNotify(Me, NotifyEnum.RtsNotifyExitState, "ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c", 0)

            RtsExitSSOf_NOT_READY_FOR_PDI_NO_SCP()

        End If

    End Sub


    Private Sub RtsExit_READY_FOR_PDI()

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI Then

            RtsNotify(Me, NotifyEnum.RtsNotifyExitState, "7d9586c7-d170-4d6e-8126-65f5bc706506", 0)

            RtsExitSSOf_READY_FOR_PDI()

        End If

    End Sub


    Private Sub RtsExit_READY_FOR_PDI_NO_SCP()

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI_NO_SCP Then

            RtsNotify(Me, NotifyEnum.RtsNotifyExitState, "c6891d21-0341-46db-8fcf-8542ec06d9a6", 0)

            RtsExitSSOf_READY_FOR_PDI_NO_SCP()

        End If

    End Sub


    Private Sub RtsExit_SUSPENDED()

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_SUSPENDED Then

            RtsNotify(Me, NotifyEnum.RtsNotifyExitState, "19e3cba6-a28d-4995-a341-c70f948e1f3a", 0)

            RtsExitSSOf_SUSPENDED()

        End If

    End Sub

    ''' <summary>
    ''' Like the other exits, it acts only when ESTABLISHING is current and announces itself before
    ''' its own substate exits.
    ''' </summary>
    Private Sub RtsExit_ESTABLISHING()

        If RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING Then

            RtsNotify(Me, NotifyEnum.RtsNotifyExitState, "934edf42-0231-4aa8-8619-acc8e372638d", 0)

            RtsExitSSOf_ESTABLISHING()

        End If

    End Sub

    Private Sub RtsExit_ESTABLISHED()

        If RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHED Then

            RtsNotify(Me, NotifyEnum.RtsNotifyExitState, "31dca9ac-8214-4192-aae9-ca4acdd441ba", 0)

            RtsExitSSOf_ESTABLISHED()

        End If

    End Sub

    Private Sub RtsExit_READY_FOR_INITIALISATION()

        If RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_READY_FOR_INITIALISATION Then

            RtsNotify(Me, NotifyEnum.RtsNotifyExitState, "06869a26-5c83-4188-9e40-7a9bfc6b1837", 0)

            RtsExitSSOf_READY_FOR_INITIALISATION()

        End If

    End Sub

    Private Sub RtsExit_SENDING_STATUS()

        If RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_SENDING_STATUS Then

            RtsNotify(Me, NotifyEnum.RtsNotifyExitState, "201ad4bd-4e5f-4ede-8224-164d12195079", 0)

            RtsExitSSOf_SENDING_STATUS()

        End If

    End Sub

    Private Sub RtsExit_VERSION_UNEQUAL()

        If RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_VERSION_UNEQUAL Then

            RtsNotify(Me, NotifyEnum.RtsNotifyExitState, "09581792-b5ef-4212-a501-ba79efd84fb2", 0)

            RtsExitSSOf_VERSION_UNEQUAL()

        End If

    End Sub


    ''' <summary>
    ''' Default entry into ACTIVE. It passes through the initial pseudo-state notifications, enters
    ''' ACTIVE and then descends into ESTABLISHING, so each entry into ACTIVE starts establishing
    ''' afresh.
    ''' </summary>
    Private Sub RtsDefault_ACTIVE()

        RtsNotify(Me, NotifyEnum.RtsNotifyEnterState, "e761b11d-6ec5-4998-8df8-73216310791b", 0)

        RtsNotify(Me, NotifyEnum.RtsNotifyExitState, "e761b11d-6ec5-4998-8df8-73216310791b", 0)

        RtsEnter_ACTIVE()

        RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "70b8c20e-1803-44f3-a14c-f571d3f0e315", 0)

        RtsDefault_ESTABLISHING()

    End Sub

    ''' <summary>
    ''' Enters ESTABLISHING and then picks its substate by comparing the stored version with the
    ''' current D3in value. For example, if the version check carried "2" and D3in holds "2",
    ''' "match" is sent together with the checksum and the version, and the machine goes to
    ''' READY_FOR_INITIALISATION. If D3in holds anything else, "not match" is sent and the machine
    ''' goes to VERSION_UNEQUAL.
    ''' </summary>
    Private Sub RtsDefault_ESTABLISHING()

        RtsNotify(Me, NotifyEnum.RtsNotifyEnterState, "388bfb0b-92b1-416c-af61-4e4d8912d08a", 0)

        RtsNotify(Me, NotifyEnum.RtsNotifyExitState, "388bfb0b-92b1-416c-af61-4e4d8912d08a", 0)

        RtsEnter_ESTABLISHING()

        ' Both the message and the comparison use D3in's latched value, not the version that
        ' arrived with the call event; that value is used only through Mem_PDI_Version.
        If Mem_PDI_Version = CStr(D3in_Con_PDI_Version.GetLatchedValue) Then

            RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "2f54ba20-95ba-4754-9e37-80299d1cf394", 0)

            RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "ef866f65-4adb-4344-af03-6a0b67773c0d", 0)

            P1inout.SendEvent(New Msg_PDI_Version_Check("match", CStr(D4in_Con_Checksum_Data.GetLatchedValue), CStr(D3in_Con_PDI_Version.GetLatchedValue)))

            RtsEnter_READY_FOR_INITIALISATION()

        ElseIf Mem_PDI_Version <> CStr(D3in_Con_PDI_Version.GetLatchedValue) Then

            ' The same branch notification as in the match case comes first, followed by the
            ' notification for the mismatch branch.
            RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "2f54ba20-95ba-4754-9e37-80299d1cf394", 0)

            RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "d2abf82b-0437-4c2a-acf7-19fb3794a29f", 0)

            P1inout.SendEvent(New Msg_PDI_Version_Check("not match", CStr(D4in_Con_Checksum_Data.GetLatchedValue), CStr(D3in_Con_PDI_Version.GetLatchedValue)))

            RtsEnter_VERSION_UNEQUAL()

        End If

    End Sub

    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_SCI_EfeS_Sec)

    End Sub

    ''' <summary>
    ''' Several name checks run one after another, so the last matching block sets Value and Result.
    ''' An unknown name leaves Value untouched and returns 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_SCI_EfeS_Sec)

        Dim Result As Integer = 0

        If Name = "RtsCurrent_F_SCI_EfeS_Sec" Then

            Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_EfeS_Sec, "RtsF_SCI_EfeS_Sec_States")

        End If

        If Name = "RtsCurrent_ACTIVE" Then

            Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ACTIVE, "RtsF_SCI_EfeS_SecACTIVE_States")

        End If

        If Name = "RtsCurrent_ESTABLISHING" Then

            Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ESTABLISHING, "RtsF_SCI_EfeS_SecESTABLISHING_States")

        End If

        If Name = "RtsBusy" Then

            Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")

        End If

        If Name = "RtsCurrent_F_SCI_EfeS_Sec" Then

            Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_EfeS_Sec, "RtsF_SCI_EfeS_Sec_States")

        End If

        If Name = "RtsCurrent_ACTIVE" Then

            Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ACTIVE, "RtsF_SCI_EfeS_SecACTIVE_States")

        End If

        If Name = "RtsCurrent_ESTABLISHING" Then

            Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ESTABLISHING, "RtsF_SCI_EfeS_SecESTABLISHING_States")

        End If

        If Name = "RtsBusy" Then

            Result = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")

        End If

        ' Returns the same class identifier that SMGInitialize registered. Result is not changed,
        ' so the call still returns 0.
        If Name = "$ClassID" Then

            Value = "f08f6060-1bb8-4cc2-86f2-92124ca69497"

        End If

        ' Returns the model identifier set in SMGInitialize by SimSetModelId.
        If Name = "$Model" Then

            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"

        End If

        ' The reply starts with a count and then lists the names, each preceded by a pipe.
        If Name = "$AttributeNames" Then

            Value = "8"
            Value &= "|RtsCurrent_F_SCI_EfeS_Sec"
            Value &= "|RtsCurrent_ACTIVE"
            Value &= "|RtsCurrent_ESTABLISHING"
            Value &= "|RtsBusy"
            Value &= "|RtsCurrent_F_SCI_EfeS_Sec"
            Value &= "|RtsCurrent_ACTIVE"
            Value &= "|RtsCurrent_ESTABLISHING"
            Value &= "|RtsBusy"

        End If

        RetValue = Result

    End Sub

    ''' <summary>
    ''' Writes a state field from its text form. Because this bypasses the RtsEnter_* and RtsExit_*
    ''' methods, no notifications, port outputs or OperatedStates updates happen.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_SCI_EfeS_Sec)

        Dim Result As Integer = 0

        If Name = "RtsCurrent_F_SCI_EfeS_Sec" Then

            Result = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_SCI_EfeS_Sec, Value, "RtsF_SCI_EfeS_Sec_States", GetType(RtsF_SCI_EfeS_Sec_States))

        End If

        If Name = "RtsCurrent_ACTIVE" Then

            Result = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_ACTIVE, Value, "RtsF_SCI_EfeS_SecACTIVE_States", GetType(RtsF_SCI_EfeS_SecACTIVE_States))

        End If

        If Name = "RtsCurrent_ESTABLISHING" Then

            Result = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_ESTABLISHING, Value, "RtsF_SCI_EfeS_SecESTABLISHING_States", GetType(RtsF_SCI_EfeS_SecESTABLISHING_States))

        End If

        If Name = "RtsBusy" Then

            Result = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))

        End If

        RetValue = Result

    End Sub


    ''' <summary>
    ''' Every public call-event method has the same shape. It locks RtsBusy, lets the state-specific
    ''' handler take at most one transition, loops RtsRunToCompletion until it reports no
    ''' transition, and then unlocks.
    ''' </summary>
    Public Sub RtsCd_Close_PDI(ByVal RequestedCloseReason As CloseReason)

        Dim RetValue As Boolean = False

        RtsLock(RtsBusy)

        RtsCd_Close_PDI_In_F_SCI_EfeS_Sec(RetValue, RequestedCloseReason)

        ' Forced to True so the loop runs at least once, whether or not the handler fired.
        RetValue = True

        ' The loop passes no ChangeEventsActive, so only the initial transition could fire here.
        ' Once the machine has started, the loop ends after one pass.
        While RetValue = True

            RtsRunToCompletion(RetValue)

        End While    'Step to steady state

        RtsUnlock(RtsBusy)

    End Sub

    Public Sub RtsCd_Release_PDI_for_Maintenance()

        Dim RetValue As Boolean = False

        RtsLock(RtsBusy)

        RtsCd_Release_PDI_for_Maintenance_In_F_SCI_EfeS_Sec(RetValue)

        RetValue = True

        While RetValue = True

            RtsRunToCompletion(RetValue)

        End While    'Step to steady state

        RtsUnlock(RtsBusy)

    End Sub

    Public Sub RtsNotReady_For_PDI_Connection()

        Dim RetValue As Boolean = False

        RtsLock(RtsBusy)

        RtsNotReady_For_PDI_Connection_In_F_SCI_EfeS_Sec(RetValue)

        RetValue = True

        While RetValue = True

            RtsRunToCompletion(RetValue)

        End While    'Step to steady state

        RtsUnlock(RtsBusy)

    End Sub

    Public Sub RtsCd_Initialisation_Request()

        Dim RetValue As Boolean = False

        RtsLock(RtsBusy)

        RtsCd_Initialisation_Request_In_F_SCI_EfeS_Sec(RetValue)

        RetValue = True

        While RetValue = True

            RtsRunToCompletion(RetValue)

        End While    'Step to steady state

        RtsUnlock(RtsBusy)

    End Sub

    Public Sub RtsStatus_Report_Completed()

        Dim RetValue As Boolean = False

        RtsLock(RtsBusy)

        RtsStatus_Report_Completed_In_F_SCI_EfeS_Sec(RetValue)

        RetValue = True

        While RetValue = True

            RtsRunToCompletion(RetValue)

        End While    'Step to steady state

        RtsUnlock(RtsBusy)

    End Sub

    Public Sub RtsCd_PDI_Version_Check(ByVal PDI_Version As String)

        Dim RetValue As Boolean = False

        RtsLock(RtsBusy)

        RtsCd_PDI_Version_Check_In_F_SCI_EfeS_Sec(RetValue, PDI_Version)

        RetValue = True

        While RetValue = True

            RtsRunToCompletion(RetValue)

        End While    'Step to steady state

        RtsUnlock(RtsBusy)

    End Sub

    Public Sub RtsReady_For_PDI_Connection()

        Dim RetValue As Boolean = False

        RtsLock(RtsBusy)

        RtsReady_For_PDI_Connection_In_F_SCI_EfeS_Sec(RetValue)

        RetValue = True

        While RetValue = True

            RtsRunToCompletion(RetValue)

        End While    'Step to steady state

        RtsUnlock(RtsBusy)

    End Sub

    ''' <summary>
    ''' Acts only in ACTIVE, with six recognised reasons. Each reason closes the connection on
    ''' p2inout, writes its own text to d60out and returns to READY_FOR_PDI. A reason that matches
    ''' no branch, or any state other than ACTIVE, leaves everything unchanged.
    ''' </summary>
    Private Sub RtsCd_Close_PDI_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean, ByVal RequestedCloseReason As CloseReason)

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then

            ' Unlike the change-triggered error paths, these close requests send no Msg_Reset_PDI
            ' on P1inout.
            If RequestedCloseReason = CloseReason.OtherVersionRequired Then

                RtsExit_ACTIVE()

                RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "0c4253aa-35ca-471c-90e5-58138bb33e45", 0)

                p2inout.SendEvent(New PDI_Connection_Closed)

                d60out_PDI_Close_Reason.SetValue("PDI Other Version Required")

                RtsEnter_READY_FOR_PDI()

                RetValue = True

                Exit Sub

            End If

        End If

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then

            If RequestedCloseReason = CloseReason.ContentTelegramError Then

                RtsExit_ACTIVE()

                RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "28c1a1c3-1d0d-47ff-a6ab-9ce4355075fa", 0)

                p2inout.SendEvent(New PDI_Connection_Closed)

                d60out_PDI_Close_Reason.SetValue("EIL Content Telegram Error")

                RtsEnter_READY_FOR_PDI()

                RetValue = True

                Exit Sub

            End If

        End If

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then

            If RequestedCloseReason = CloseReason.FormalTelegramError Then

                RtsExit_ACTIVE()

                RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "86971a36-458b-429e-9432-fff5c8dffe7c", 0)

                p2inout.SendEvent(New PDI_Connection_Closed)

                d60out_PDI_Close_Reason.SetValue("EIL Formal Telegram Error")

                RtsEnter_READY_FOR_PDI()

                RetValue = True

                Exit Sub

            End If

        End If

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then

            If RequestedCloseReason = CloseReason.NormalClose Then

                RtsExit_ACTIVE()

                RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "ae808659-fefe-42f9-b493-4a60afecc4f8", 0)

                p2inout.SendEvent(New PDI_Connection_Closed)

                d60out_PDI_Close_Reason.SetValue("PDI Normal Close")

                RtsEnter_READY_FOR_PDI()

                RetValue = True

                Exit Sub

            End If

        End If

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then

            If RequestedCloseReason = CloseReason.ProtocolError Then

                RtsExit_ACTIVE()

                RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "cae19741-b40c-4040-ba6a-218a4c8ca67d", 0)

                p2inout.SendEvent(New PDI_Connection_Closed)

                d60out_PDI_Close_Reason.SetValue("EIL Protocol Error")

                RtsEnter_READY_FOR_PDI()

                RetValue = True

                Exit Sub

            End If

        End If

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then

            If RequestedCloseReason = CloseReason.Timeout Then

                RtsExit_ACTIVE()

                RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "081b09e8-4cb8-451d-8341-274cab191be6", 0)

                p2inout.SendEvent(New PDI_Connection_Closed)

                d60out_PDI_Close_Reason.SetValue("PDI Timeout")

                RtsEnter_READY_FOR_PDI()

                RetValue = True

                Exit Sub

            End If

        End If

        ' No branch matched, so the event is dropped without any output.
        RetValue = False

    End Sub

    ''' <summary>
    ''' Acts only in ACTIVE. The maintenance-release event itself is sent by RtsEnter_SUSPENDED.
    ''' </summary>
    Private Sub RtsCd_Release_PDI_for_Maintenance_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean)

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then

            RtsExit_ACTIVE()

            RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "d8d8d9ff-76a5-40d9-a266-c9abef9a9473", 0)

            RtsEnter_SUSPENDED()

            RetValue = True

            Exit Sub

        End If

        RetValue = False

    End Sub

    ''' <summary>
    ''' The result depends on the state. ACTIVE goes to SUSPENDED and reports the interface as not
    ''' available on P1inout. READY_FOR_PDI and READY_FOR_PDI_NO_SCP each go to their not-ready
    ''' twin. Every other state ignores the event.
    ''' </summary>
    Private Sub RtsNotReady_For_PDI_Connection_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean)

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then

            RtsExit_ACTIVE()

            RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "1b64bf84-665d-46e8-8c82-0de6b1e437e0", 0)

            P1inout.SendEvent(New Msg_PDI_Not_Available)

            RtsEnter_SUSPENDED()

            RetValue = True

            Exit Sub

        End If

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI Then

            RtsExit_READY_FOR_PDI()

            RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "4e64e8c5-a7c9-4f45-8151-9e17fd605b58", 0)

            RtsEnter_NOT_READY_FOR_PDI()

            RetValue = True

            Exit Sub

        End If

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI_NO_SCP Then

            RtsExit_READY_FOR_PDI_NO_SCP()

            RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "74f63622-942f-4486-815c-5e95cc2239ff", 0)

            RtsEnter_NOT_READY_FOR_PDI_NO_SCP()

            RetValue = True

            Exit Sub

        End If

        RetValue = False

    End Sub

    ''' <summary>
    ''' The request is passed down the hierarchy, ACTIVE, then ESTABLISHING, then
    ''' READY_FOR_INITIALISATION, and is ignored unless all three levels match.
    ''' </summary>
    Private Sub RtsCd_Initialisation_Request_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean)

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then

            RtsCd_Initialisation_Request_In_ACTIVE(RetValue)

            ' Propagates the inner result. On False the event falls through to the final
            ' assignment and is dropped.
            If RetValue Then

                RetValue = True

                Exit Sub

            End If

        End If

        RetValue = False

    End Sub

    Private Sub RtsCd_Initialisation_Request_In_ACTIVE(ByRef RetValue As Boolean)

        If RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING Then

            RtsCd_Initialisation_Request_In_ESTABLISHING(RetValue)

            If RetValue Then

                RetValue = True

                Exit Sub

            End If

        End If

        RetValue = False

    End Sub

    ''' <summary>
    ''' Sends Msg_Start_Initialisation before SENDING_STATUS is entered, so P1inout receives it
    ''' ahead of the status-report start on p3inout.
    ''' </summary>
    Private Sub RtsCd_Initialisation_Request_In_ESTABLISHING(ByRef RetValue As Boolean)

        If RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_READY_FOR_INITIALISATION Then

            RtsExit_READY_FOR_INITIALISATION()

            RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "a3ae2a9e-0507-40aa-90f2-0e8034fdeee7", 0)

            P1inout.SendEvent(New Msg_Start_Initialisation)

            RtsEnter_SENDING_STATUS()

            RetValue = True

            Exit Sub

        End If

        RetValue = False

    End Sub

    ''' <summary>
    ''' Handled only in ACTIVE::ESTABLISHING::SENDING_STATUS; a report completion arriving in any
    ''' other state is dropped.
    ''' </summary>
    Private Sub RtsStatus_Report_Completed_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean)

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then

            RtsStatus_Report_Completed_In_ACTIVE(RetValue)

            If RetValue Then

                RetValue = True

                Exit Sub

            End If

        End If

        RetValue = False

    End Sub

    Private Sub RtsStatus_Report_Completed_In_ACTIVE(ByRef RetValue As Boolean)

        If RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING Then

            RtsStatus_Report_Completed_In_ESTABLISHING(RetValue)

            If RetValue Then

                RetValue = True

                Exit Sub

            End If

        End If

        RetValue = False

    End Sub

    Private Sub RtsStatus_Report_Completed_In_ESTABLISHING(ByRef RetValue As Boolean)

        If RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_SENDING_STATUS Then

            ' Leaving ESTABLISHING also exits SENDING_STATUS and resets the inner substate, before
            ' ESTABLISHED is set as the new ACTIVE substate.
            RtsExit_ESTABLISHING()

            RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "0b79334c-e72d-49d0-b8a8-5731c6d0ffc7", 0)

            P1inout.SendEvent(New Msg_Initialisation_Completed)

            RtsEnter_ESTABLISHED()

            RetValue = True

            Exit Sub

        End If

        RetValue = False

    End Sub

    ''' <summary>
    ''' The outcome depends on the state. NOT_READY_FOR_PDI answers by suspending and reporting that
    ''' the interface is not available. READY_FOR_PDI starts a connection. The NO_SCP states and all
    ''' others ignore the check.
    ''' </summary>
    Private Sub RtsCd_PDI_Version_Check_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean, ByVal PDI_Version As String)

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI Then

            RtsExit_NOT_READY_FOR_PDI()

            RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "5213f098-1160-4c7a-8733-9feaa3214300", 0)

            P1inout.SendEvent(New Msg_PDI_Not_Available)

            RtsEnter_SUSPENDED()

            RetValue = True

            Exit Sub

        End If

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI Then

            RtsExit_READY_FOR_PDI()

            RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "631e67a7-1845-4cde-bb42-9057f6a1fdba", 0)

            ' Stored before RtsDefault_ACTIVE runs, because RtsDefault_ESTABLISHING compares this
            ' value with D3in during the same call.
            Mem_PDI_Version = PDI_Version

            ' PDI_Connection_Started reaches p2inout before ACTIVE is entered, so it always comes
            ' ahead of any PDI_Connection_Established for this connection.
            p2inout.SendEvent(New PDI_Connection_Started)

            RtsDefault_ACTIVE()

            RetValue = True

            Exit Sub

        End If

        RetValue = False

    End Sub

    ''' <summary>
    ''' Each not-ready state goes to its ready twin. SUSPENDED goes to READY_FOR_PDI and reports on
    ''' P1inout that the interface is available, whatever the SCP state was before suspension.
    ''' </summary>
    Private Sub RtsReady_For_PDI_Connection_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean)

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI Then

            RtsExit_NOT_READY_FOR_PDI()

            RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "eb4f608f-1b6b-442f-8ea0-3b3022a1614a", 0)

            RtsEnter_READY_FOR_PDI()

            RetValue = True

            Exit Sub

        End If

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI_NO_SCP Then

            RtsExit_NOT_READY_FOR_PDI_NO_SCP()

            RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "bc8abb6b-16ab-423b-b975-1937acf9a59f", 0)

            RtsEnter_READY_FOR_PDI_NO_SCP()

            RetValue = True

            Exit Sub

        End If

        If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_SUSPENDED Then

            RtsExit_SUSPENDED()

            RtsNotify(Me, NotifyEnum.RtsNotifyTransition, "f1767999-5070-4de6-a59d-ea01eebbc93e", 0)

            P1inout.SendEvent(New Msg_PDI_Available)

            RtsEnter_READY_FOR_PDI()

            RetValue = True

            Exit Sub

        End If

        RetValue = False

    End Sub


    ''' <summary>
    ''' Exits whichever ACTIVE substate is current, cascading further down, and then marks ACTIVE as
    ''' having no substate. This keeps the nested fields at NotIn whenever the top level is not
    ''' ACTIVE.
    ''' </summary>
    Private Sub RtsExitSSOf_ACTIVE()

        If Not (OperatedStates.Contains("a18ccae4-b6fc-454c-b859-0d51f9c1995b|")) Then

            OperatedStates &= "a18ccae4-b6fc-454c-b859-0d51f9c1995b|"

        End If

        ' NotIn_ACTIVE matches no case, so exiting ACTIVE before a substate was chosen only
        ' performs the reset below.
        Select Case RtsCurrent_ACTIVE
            Case RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING
                RtsExit_ESTABLISHING()
            Case RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHED
                RtsExit_ESTABLISHED()
        End Select

        RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_NotIn_ACTIVE

    End Sub


    ''' <summary>
    ''' Leaf states have no substates, so their exit step only records the state in OperatedStates.
    ''' </summary>
    Private Sub RtsExitSSOf_NOT_READY_FOR_PDI()

        If Not (OperatedStates.Contains("d0ac6499-0795-4a81-aac7-695f2bd8671e|")) Then

            OperatedStates &= "d0ac6499-0795-4a81-aac7-695f2bd8671e|"

        End If

    End Sub


    Private Sub RtsExitSSOf_NOT_READY_FOR_PDI_NO_SCP()

        If Not (OperatedStates.Contains("ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c|")) Then

            OperatedStates &= "ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c|"

        End If

    End Sub


    Private Sub RtsExitSSOf_READY_FOR_PDI()

        If Not (OperatedStates.Contains("7d9586c7-d170-4d6e-8126-65f5bc706506|")) Then

            OperatedStates &= "7d9586c7-d170-4d6e-8126-65f5bc706506|"

        End If

    End Sub


    Private Sub RtsExitSSOf_READY_FOR_PDI_NO_SCP()

        If Not (OperatedStates.Contains("c6891d21-0341-46db-8fcf-8542ec06d9a6|")) Then

            OperatedStates &= "c6891d21-0341-46db-8fcf-8542ec06d9a6|"

        End If

    End Sub


    Private Sub RtsExitSSOf_SUSPENDED()

        If Not (OperatedStates.Contains("19e3cba6-a28d-4995-a341-c70f948e1f3a|")) Then

            OperatedStates &= "19e3cba6-a28d-4995-a341-c70f948e1f3a|"

        End If

    End Sub

    ''' <summary>
    ''' Exits the current ESTABLISHING substate and then resets the field, so the next entry starts
    ''' from NotIn_ESTABLISHING.
    ''' </summary>
    Private Sub RtsExitSSOf_ESTABLISHING()

        If Not (OperatedStates.Contains("934edf42-0231-4aa8-8619-acc8e372638d|")) Then

            OperatedStates &= "934edf42-0231-4aa8-8619-acc8e372638d|"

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

    End Sub

    Private Sub RtsExitSSOf_ESTABLISHED()

        If Not (OperatedStates.Contains("31dca9ac-8214-4192-aae9-ca4acdd441ba|")) Then

            OperatedStates &= "31dca9ac-8214-4192-aae9-ca4acdd441ba|"

        End If

    End Sub

    Private Sub RtsExitSSOf_READY_FOR_INITIALISATION()

        If Not (OperatedStates.Contains("06869a26-5c83-4188-9e40-7a9bfc6b1837|")) Then

            OperatedStates &= "06869a26-5c83-4188-9e40-7a9bfc6b1837|"

        End If

    End Sub

    Private Sub RtsExitSSOf_SENDING_STATUS()

        If Not (OperatedStates.Contains("201ad4bd-4e5f-4ede-8224-164d12195079|")) Then

            OperatedStates &= "201ad4bd-4e5f-4ede-8224-164d12195079|"

        End If

    End Sub

    Private Sub RtsExitSSOf_VERSION_UNEQUAL()

        If Not (OperatedStates.Contains("09581792-b5ef-4212-a501-ba79efd84fb2|")) Then

            OperatedStates &= "09581792-b5ef-4212-a501-ba79efd84fb2|"

        End If

    End Sub

    ''' <summary>
    ''' Ignores the state and always reports a TTL of 10000; it only records the new time.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)

        Dim NewTTL As Duration = 10000

        CurrentTime = NewCurrentTime

        TTL = NewTTL

    End Sub

    ''' <summary>
    ''' The order within a step is fixed: the one-time initial transition, then all queued call
    ''' events, then the time update, then the pulsed-input edges. Call events therefore see the
    ''' state from before this step's edges are applied.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)

        ' Runs once per instance. The loop stops after the initial transition because the
        ' change-triggered branches stay disabled without ChangeEventsActive.
        If Not SMStarted Then

            Dim RetValue As Boolean = True

            While RetValue = True

                RtsRunToCompletion(RetValue)

            End While

            SMStarted = True

        End If

        ' Dispatches only the messages already queued; each one is handled completely under
        ' RtsBusy.
        GetQueue.DispatchAllExisting(Me)

        SMStep(CurrentTime, TTL)

        RunChangeEvents()

    End Sub

    ''' <summary>
    ''' Compares each pulsed input with its value from the last step to find rising edges. It clears
    ''' OperatedStates, runs up to nine transitions with the edges enabled, and saves the current
    ''' values for the next step. It then replays any further pulses the ports still hold, one edge
    ''' at a time.
    ''' </summary>
    Public Sub RunChangeEvents()

        Dim RetVal As Boolean = False

        ' Each flag needs its own sample even when several flags share one input, because each
        ' flag keeps its own previous value.
        Dim Variable2 As Boolean = CBool(T20in_Protocol_Error.GetLatchedValue)

        ChgFlg2 = EvalTrigger(Variable2, ChgFlgLast2)

        Dim Variable4 As Boolean = CBool(T22in_Content_Telegram_Error.GetLatchedValue)

        ChgFlg4 = EvalTrigger(Variable4, ChgFlgLast4)

        Dim Variable7 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)

        ChgFlg7 = EvalTrigger(Variable7, ChgFlgLast7)

        Dim Variable1 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)

        ChgFlg1 = EvalTrigger(Variable1, ChgFlgLast1)

        Dim Variable3 As Boolean = CBool(T21in_Formal_Telegram_Error.GetLatchedValue)

        ChgFlg3 = EvalTrigger(Variable3, ChgFlgLast3)

        Dim Variable8 As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue)

        ChgFlg8 = EvalTrigger(Variable8, ChgFlgLast8)

        Dim Variable5 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)

        ChgFlg5 = EvalTrigger(Variable5, ChgFlgLast5)

        Dim Variable6 As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue)

        ChgFlg6 = EvalTrigger(Variable6, ChgFlgLast6)

        Dim Variable9 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)

        ChgFlg9 = EvalTrigger(Variable9, ChgFlgLast9)

        ' Clearing this makes every state eligible to fire once in this pass.
        OperatedStates = ""

        ' Each call fires at most one transition, and a state entered in this pass cannot be left
        ' again within it. The nine calls therefore cover every chain of transitions, and calls
        ' after a chain has ended do nothing. For example, in READY_FOR_PDI with T10 and T5 rising
        ' together, the first call moves to READY_FOR_PDI_NO_SCP, and the T5 branch back to
        ' READY_FOR_PDI is then blocked.
        RtsRunToCompletion(RetVal, True)

        RtsRunToCompletion(RetVal, True)

        RtsRunToCompletion(RetVal, True)

        RtsRunToCompletion(RetVal, True)

        RtsRunToCompletion(RetVal, True)

        RtsRunToCompletion(RetVal, True)

        RtsRunToCompletion(RetVal, True)

        RtsRunToCompletion(RetVal, True)

        RtsRunToCompletion(RetVal, True)

        ' Saved only after all nine runs, so the edges stay visible to every run in this pass.
        ChgFlgLast2 = Variable2

        ChgFlgLast4 = Variable4

        ChgFlgLast7 = Variable7

        ChgFlgLast1 = Variable1

        ChgFlgLast3 = Variable3

        ChgFlgLast8 = Variable8

        ChgFlgLast5 = Variable5

        ChgFlgLast6 = Variable6

        ChgFlgLast9 = Variable9

        ' Repeats while any input port's Decrement returns True. DecrementInPorts calls Decrement
        ' on every port on each pass.
        While DecrementInPorts()

            ' Reads every input with masking on and then off, giving a before and after value for
            ' each one. A rise between the two marks a pulse that still has to be replayed.
            MaskInPorts(True)

            Dim Variable2_prev As Boolean = CBool(T20in_Protocol_Error.GetLatchedValue)

            Dim Variable4_prev As Boolean = CBool(T22in_Content_Telegram_Error.GetLatchedValue)

            Dim Variable7_prev As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)

            Dim Variable1_prev As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)

            Dim Variable3_prev As Boolean = CBool(T21in_Formal_Telegram_Error.GetLatchedValue)

            Dim Variable8_prev As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue)

            Dim Variable5_prev As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)

            Dim Variable6_prev As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue)

            Dim Variable9_prev As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)

            MaskInPorts(False)

            Dim Variable2_next As Boolean = CBool(T20in_Protocol_Error.GetLatchedValue)

            Dim Variable4_next As Boolean = CBool(T22in_Content_Telegram_Error.GetLatchedValue)

            Dim Variable7_next As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)

            Dim Variable1_next As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)

            Dim Variable3_next As Boolean = CBool(T21in_Formal_Telegram_Error.GetLatchedValue)

            Dim Variable8_next As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue)

            Dim Variable5_next As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)

            Dim Variable6_next As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue)

            Dim Variable9_next As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue)

            ' Replays a single edge. Only its own flag stays set, so this run can fire only the
            ' transition tied to that input. Each further pulse queued in this step is replayed,
            ' also when the first evaluation saw no rise because the input was high last step.
            If (Not Variable2_prev And Variable2_next) Then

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

                RtsRunToCompletion(RetVal, True)

            End If

            If (Not Variable4_prev And Variable4_next) Then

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

                RtsRunToCompletion(RetVal, True)

            End If

            If (Not Variable7_prev And Variable7_next) Then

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

                RtsRunToCompletion(RetVal, True)

            End If

            If (Not Variable1_prev And Variable1_next) Then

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

                RtsRunToCompletion(RetVal, True)

            End If

            If (Not Variable3_prev And Variable3_next) Then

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

                RtsRunToCompletion(RetVal, True)

            End If

            If (Not Variable8_prev And Variable8_next) Then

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

                RtsRunToCompletion(RetVal, True)

            End If

            If (Not Variable5_prev And Variable5_next) Then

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

                RtsRunToCompletion(RetVal, True)

            End If

            If (Not Variable6_prev And Variable6_next) Then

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

                RtsRunToCompletion(RetVal, True)

            End If

            If (Not Variable9_prev And Variable9_next) Then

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

                RtsRunToCompletion(RetVal, True)

            End If

        End While

        ' Clears every edge flag so that no edge carries over into the next step.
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
    ''' Fires only during a change-event pass, only for a state not yet entered or exited in that
    ''' pass, and only when the edge flag is set.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean

        Dim RetVal As Boolean = False

        If ChangeEventActive Then

            If Not (OperatedStates.Contains(ThisState & "|")) Then

                If ExprValue Then

                    RetVal = True

                End If

            End If

        End If

        Return RetVal

    End Function

    ''' <summary>
    ''' Detects a rising edge: (True, False) gives True, while (True, True) and (False, anything)
    ''' give False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean

        Dim RetVal As Boolean = False

        If ExprValue And Not LastExprValue Then

            RetVal = True

        End If

        Return RetVal

    End Function

    ''' <summary>
    ''' Reports whether any input port's Decrement returned True.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean

        Dim RetVal As Boolean = False

        ' Or does not short-circuit, so every port's Decrement is called even after an earlier
        ' port has returned True.
        RetVal = (RetVal Or D3in_Con_PDI_Version.Decrement())

        RetVal = (RetVal Or D4in_Con_Checksum_Data.Decrement())

        RetVal = (RetVal Or T10in_SCP_Connection_Terminated.Decrement())

        RetVal = (RetVal Or T20in_Protocol_Error.Decrement())

        RetVal = (RetVal Or T21in_Formal_Telegram_Error.Decrement())

        RetVal = (RetVal Or T22in_Content_Telegram_Error.Decrement())

        RetVal = (RetVal Or T5in_SCP_Connection_Established.Decrement())

        Return RetVal

    End Function

    ''' <summary>
    ''' Applies the same mask setting to all seven input ports, so the before and after reads in
    ''' RunChangeEvents see one consistent view.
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
    ''' SMQueueStep obtains the queue through this method, so a subclass can supply a different
    ''' queue.
    ''' </summary>
    Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue

        Return TheQueue

    End Function

    Protected Class F_SCI_EfeS_SecSMQueue
        Inherits SMQueue

        ''' <summary>
        ''' Casts the target to this class and maps each known message Id to its public call-event
        ''' method, copying the payload field where one exists. A message with an unknown Id is
        ''' dropped without any state change.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)

            Dim Instance As F_SCI_EfeS_Sec = CType(Target, F_SCI_EfeS_Sec)

            ' Stored before the handler runs, so Sender refers to the message currently being
            ' handled.
            Instance.Sender = Msg.GetSender

            Select Case Msg.GetId
                Case Cd_Close_PDI.Id
                    Dim SpecificMsg As Cd_Close_PDI = CType(Msg, Cd_Close_PDI)

                    Instance.RtsCd_Close_PDI(SpecificMsg.RequestedCloseReason)

                Case Cd_Release_PDI_for_Maintenance.Id
                    Dim SpecificMsg As Cd_Release_PDI_for_Maintenance = CType(Msg, Cd_Release_PDI_for_Maintenance)

                    Instance.RtsCd_Release_PDI_for_Maintenance()

                Case NotReady_For_PDI_Connection.Id
                    Dim SpecificMsg As NotReady_For_PDI_Connection = CType(Msg, NotReady_For_PDI_Connection)

                    Instance.RtsNotReady_For_PDI_Connection()

                Case Cd_Initialisation_Request.Id
                    Dim SpecificMsg As Cd_Initialisation_Request = CType(Msg, Cd_Initialisation_Request)

                    Instance.RtsCd_Initialisation_Request()

                Case Status_Report_Completed.Id
                    Dim SpecificMsg As Status_Report_Completed = CType(Msg, Status_Report_Completed)

                    Instance.RtsStatus_Report_Completed()

                Case Cd_PDI_Version_Check.Id
                    Dim SpecificMsg As Cd_PDI_Version_Check = CType(Msg, Cd_PDI_Version_Check)

                    Instance.RtsCd_PDI_Version_Check(SpecificMsg.PDI_Version)

                Case Ready_For_PDI_Connection.Id
                    Dim SpecificMsg As Ready_For_PDI_Connection = CType(Msg, Ready_For_PDI_Connection)

                    Instance.RtsReady_For_PDI_Connection()

            End Select

        End Sub

    End Class

    Public Class TypeConverter
        Inherits TypeConverterBase


    End Class

End Class

End Namespace
