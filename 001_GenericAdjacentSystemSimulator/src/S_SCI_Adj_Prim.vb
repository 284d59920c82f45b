' Drives a hierarchical state machine that requests an SCP connection, runs a staged PDI handshake
' (version check, initialisation, status exchange) and supervises the resulting connection,
' publishing its state and close reason on output ports. Input arrives in two ways: queued
' messages, which the nested queue class routes into the public Rts* handlers, and rising edges of
' pulsed input ports, which RunChangeEvents turns into change flags for RtsRunToCompletion. A
' single ESTABLISHING timer, advanced by SMStep, restarts the handshake when it expires.
' SMQueueStep fixes the order of each step: the first call performs the initial transition, then
' queued messages, the timer and change events are processed in that order. Three state fields,
' one per hierarchy level, are shared by all methods, and exiting ACTIVE or ESTABLISHING resets
' the level below to its NotIn value.
Imports System.ComponentModel
Imports SMSupport
Imports SMSupport.RtsBase
Imports SySimFWK
Imports SU = SimSupport.SimPrimitives

''' <summary>
''' ToolboxItem(False) keeps the class out of the designer toolbox. The class is the state machine
''' itself and implements SMQueued so the simulator can reach its message queue through GetQueue.
''' </summary>
<ToolboxItem(False)>
Public Class S_SCI_Adj_Prim
    Implements SMQueued

    ''' <summary>
    ''' Current top-level state; it holds NotIn from SMGInitialize until the initial transition
    ''' runs.
    ''' </summary>
    Private RtsCurrent_S_SCI_Adj_Prim As RtsS_SCI_Adj_Prim_States
    ''' <summary>
    ''' Substate within ACTIVE; RtsExitSSOf_ACTIVE resets it to NotIn whenever ACTIVE is exited.
    ''' </summary>
    Private RtsCurrent_ACTIVE As RtsS_SCI_Adj_PrimACTIVE_States
    ''' <summary>
    ''' The only timer; it supervises ESTABLISHING, is created in SMGInitialize and is advanced in
    ''' SMStep.
    ''' </summary>
    Private RtsAttESTABLISHING_Timer1 As RtsTimer
    ''' <summary>
    ''' Handshake substate within ESTABLISHING; RtsExitSSOf_ESTABLISHING resets it to NotIn whenever
    ''' ESTABLISHING is exited.
    ''' </summary>
    Private RtsCurrent_ESTABLISHING As RtsS_SCI_Adj_PrimESTABLISHING_States

    ''' <summary>
    ''' Each of the three enums lists one level's states plus a NotIn member, which is used while
    ''' the enclosing state is not active.
    ''' </summary>
    Enum RtsS_SCI_Adj_PrimACTIVE_States
        RtsS_SCI_Adj_PrimACTIVE_States_ESTABLISHING
        RtsS_SCI_Adj_PrimACTIVE_States_ESTABLISHED
        RtsS_SCI_Adj_PrimACTIVE_States_NotIn_ACTIVE
    End Enum

    Enum RtsS_SCI_Adj_PrimESTABLISHING_States
        RtsS_SCI_Adj_PrimESTABLISHING_States_WAITING_FOR_VERSION_CHECK
        RtsS_SCI_Adj_PrimESTABLISHING_States_WAITING_FOR_INITIALISATION
        RtsS_SCI_Adj_PrimESTABLISHING_States_RECEIVING_SEC_STATUS
        RtsS_SCI_Adj_PrimESTABLISHING_States_CHECKING_SEC_STATUS
        RtsS_SCI_Adj_PrimESTABLISHING_States_SENDING_PRIM_STATUS
        RtsS_SCI_Adj_PrimESTABLISHING_States_WAITING_FOR_INIT_COMPLETION
        RtsS_SCI_Adj_PrimESTABLISHING_States_NotIn_ESTABLISHING
    End Enum

    Enum RtsS_SCI_Adj_Prim_States
        RtsS_SCI_Adj_Prim_States_ACTIVE
        RtsS_SCI_Adj_Prim_States_IMPERMISSIBLE
        RtsS_SCI_Adj_Prim_States_IMPERMISSIBLE_NO_SCP
        RtsS_SCI_Adj_Prim_States_REQUESTED_NO_SCP
        RtsS_SCI_Adj_Prim_States_NotIn_S_SCI_Adj_Prim
    End Enum

    ''' <summary>
    ''' Shared entry point that SMStep calls when the timer elapses; it forwards to the instance's
    ''' timer handler.
    ''' </summary>
    Private Shared Sub RtsESTABLISHING_Timer1_CallBack(ByRef pInstance As S_SCI_Adj_Prim)
        pInstance.RtsESTABLISHING_Timer1()
    End Sub

    ''' <summary>
    ''' Lock that serialises event handling: SMGInitialize, each public message handler and the
    ''' timer handler hold it while they change state.
    ''' </summary>
    Private RtsBusy As RtsSemaphore

    ''' <summary>
    ''' Performs at most one transition per call and reports in RetValue whether one happened, so
    ''' callers loop until it returns False. Blocks are tried in a fixed priority: the
    ''' CHECKING_SEC_STATUS substate first, then ACTIVE's change triggers in flag order 1 to 4, then
    ''' IMPERMISSIBLE, then IMPERMISSIBLE_NO_SCP, and finally the initial and REQUESTED_NO_SCP
    ''' cases. Change-flag transitions fire only when ChangeEventsActive is True; with False, only
    ''' the unconditional initial transition out of NotIn can happen. Each transition exits the
    ''' source, notifies, runs its actions and enters the target, in that order.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ChangeEventsActive As Boolean = False)
        Dim TriggerState As System.String = Nothing
        ' This check comes before the top-level states so the inner transition wins.
        ' RtsCurrent_ESTABLISHING is reset to NotIn whenever ESTABLISHING is left, so this case
        ' cannot fire outside ACTIVE.
        Select Case RtsCurrent_ESTABLISHING
            Case RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_CHECKING_SEC_STATUS
                ' TriggerState holds the source state's identifier; SenseTrigger refuses to fire
                ' if that identifier is already recorded in OperatedStates during the current
                ' change-event pass.
                TriggerState = "f095a382-b21f-407f-bade-645bac0634cf"
                If SenseTrigger(ChgFlg5, ChangeEventsActive, TriggerState) Then
                    RtsExit_CHECKING_SEC_STATUS
                    SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "2663f123-0aab-43e3-8829-e4ed3b1eaf5f")
                    RtsEnter_SENDING_PRIM_STATUS()
                    RetValue = True
                    Exit Sub
                End If
        End Select

        ' ACTIVE has four change triggers, each in its own Select so they are tested in order. If
        ' SCP termination (flag 1) and a protocol error (flag 2) both rise in one step, only the
        ' move to REQUESTED_NO_SCP happens, because the state is no longer ACTIVE when flag 2 is
        ' checked.
        Select Case RtsCurrent_S_SCI_Adj_Prim
            Case RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_ACTIVE
                TriggerState = "76e32db9-303e-447c-b57a-ed2ce330ccc1"
                If SenseTrigger(ChgFlg1, ChangeEventsActive, TriggerState) Then
                    ' RtsExit_ACTIVE first leaves whatever substate is current, either stopping
                    ' the ESTABLISHING timer or sending PDI_Connection_Closed from ESTABLISHED,
                    ' before the target is entered.
                    RtsExit_ACTIVE
                    SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "878c55da-55d3-4f46-949d-38bbbd608894")
                    RtsEnter_REQUESTED_NO_SCP()
                    RetValue = True
                    Exit Sub
                End If
        End Select
        Select Case RtsCurrent_S_SCI_Adj_Prim
            Case RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_ACTIVE
                TriggerState = "76e32db9-303e-447c-b57a-ed2ce330ccc1"
                If SenseTrigger(ChgFlg2, ChangeEventsActive, TriggerState) Then
                    RtsExit_ACTIVE
                    SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "a5e669c8-fc80-4566-9e7b-38d5489acadc")
                    ' Errors detected locally (flags 2 to 4) both record a close reason and send
                    ' Cd_Close_PDI on P1inout. The reset-message path in
                    ' RtsMsg_Reset_PDI_In_S_SCI_Adj_Prim differs: it only records the reason.
                    d60out_PDI_Close_Reason.SetValue("Prim Protocol Error")
                    P1inout.SendEvent(New Cd_Close_PDI(CloseReason.ProtocolError))
                    RtsEnter_IMPERMISSIBLE()
                    RetValue = True
                    Exit Sub
                End If
        End Select
        Select Case RtsCurrent_S_SCI_Adj_Prim
            Case RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_ACTIVE
                TriggerState = "76e32db9-303e-447c-b57a-ed2ce330ccc1"
                If SenseTrigger(ChgFlg3, ChangeEventsActive, TriggerState) Then
                    RtsExit_ACTIVE
                    SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "347495c1-25a5-4d55-83d1-4d09fb6342af")
                    d60out_PDI_Close_Reason.SetValue("Prim Formal Telegram Error")
                    P1inout.SendEvent(New Cd_Close_PDI(CloseReason.FormalTelegramError))
                    RtsEnter_IMPERMISSIBLE()
                    RetValue = True
                    Exit Sub
                End If
        End Select
        Select Case RtsCurrent_S_SCI_Adj_Prim
            Case RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_ACTIVE
                TriggerState = "76e32db9-303e-447c-b57a-ed2ce330ccc1"
                If SenseTrigger(ChgFlg4, ChangeEventsActive, TriggerState) Then
                    RtsExit_ACTIVE
                    SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "50754ac6-ff89-4f5b-8916-4c4e65eb6ceb")
                    d60out_PDI_Close_Reason.SetValue("Prim Content Telegram Error")
                    P1inout.SendEvent(New Cd_Close_PDI(CloseReason.ContentTelegramError))
                    RtsEnter_IMPERMISSIBLE()
                    RetValue = True
                    Exit Sub
                End If
        End Select
        ' From IMPERMISSIBLE, SCP termination (flag 6) moves to IMPERMISSIBLE_NO_SCP, and a
        ' severe-error reset (flag 7) restarts the handshake through RtsDefault_ACTIVE.
        Select Case RtsCurrent_S_SCI_Adj_Prim
            Case RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_IMPERMISSIBLE
                TriggerState = "11368da2-b500-4ca7-afef-e01e0da294b1"
                If SenseTrigger(ChgFlg6, ChangeEventsActive, TriggerState) Then
                    RtsExit_IMPERMISSIBLE
                    SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "ef718d82-81f5-4d38-9c57-8649ea83161f")
                    RtsEnter_IMPERMISSIBLE_NO_SCP()
                    RetValue = True
                    Exit Sub
                End If
        End Select
        Select Case RtsCurrent_S_SCI_Adj_Prim
            Case RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_IMPERMISSIBLE
                TriggerState = "11368da2-b500-4ca7-afef-e01e0da294b1"
                If SenseTrigger(ChgFlg7, ChangeEventsActive, TriggerState) Then
                    RtsExit_IMPERMISSIBLE
                    SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "6dd05109-85a5-402c-8293-3eb8bb229eb8")
                    ' Uses the default path rather than RtsEnter_ACTIVE alone, so the ESTABLISHING
                    ' timer starts and the version check is sent again.
                    RtsDefault_ACTIVE()
                    RetValue = True
                    Exit Sub
                End If
        End Select
        ' From IMPERMISSIBLE_NO_SCP, a severe-error reset (flag 8) goes back to requesting the SCP
        ' connection. If the SCP connection is reported established (flag 9), the machine returns
        ' to IMPERMISSIBLE without restarting the handshake.
        Select Case RtsCurrent_S_SCI_Adj_Prim
            Case RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_IMPERMISSIBLE_NO_SCP
                TriggerState = "f15ddfda-e361-4c3e-9065-23f23cb8c629"
                If SenseTrigger(ChgFlg8, ChangeEventsActive, TriggerState) Then
                    RtsExit_IMPERMISSIBLE_NO_SCP
                    SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "1c61620a-2788-46e7-a5e3-519d350456ca")
                    RtsEnter_REQUESTED_NO_SCP()
                    RetValue = True
                    Exit Sub
                End If
        End Select
        Select Case RtsCurrent_S_SCI_Adj_Prim
            Case RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_IMPERMISSIBLE_NO_SCP
                TriggerState = "f15ddfda-e361-4c3e-9065-23f23cb8c629"
                If SenseTrigger(ChgFlg9, ChangeEventsActive, TriggerState) Then
                    RtsExit_IMPERMISSIBLE_NO_SCP
                    SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "e09eb21e-70d9-485f-bc22-2636f35b9183")
                    RtsEnter_IMPERMISSIBLE()
                    RetValue = True
                    Exit Sub
                End If
        End Select
        ' This last Select also sets RetValue to False for every state that has no pending
        ' transition, so every call leaves RetValue defined.
        Select Case RtsCurrent_S_SCI_Adj_Prim
            ' Initial transition: unconditional and independent of change flags, so the first
            ' completion loop in SMQueueStep takes it. cOp1_init runs before REQUESTED_NO_SCP is
            ' entered. RetValue = True makes the caller loop once more, and that pass finds
            ' REQUESTED_NO_SCP and returns False while change events are inactive.
            Case RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_NotIn_S_SCI_Adj_Prim
                TriggerState = "bf587739-352b-43bc-8631-38353a548364"
                SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateEntryBegin, "bf587739-352b-43bc-8631-38353a548364")
                SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateExitBegin, "bf587739-352b-43bc-8631-38353a548364")
                SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "9de06f3b-9856-4777-9826-ffb00145ee06")
                cOp1_init()
                RtsEnter_REQUESTED_NO_SCP()
                RetValue = True
            ' Once the SCP connection is reported established (flag 10), ACTIVE is entered
            ' together with its default substates.
            Case RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_REQUESTED_NO_SCP
                TriggerState = "40072b91-83c3-400b-aa8c-b9db141bfec2"
                If SenseTrigger(ChgFlg10, ChangeEventsActive, TriggerState) Then
                    RtsExit_REQUESTED_NO_SCP
                    SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "2f09ae2e-3a34-447f-ac4f-a626bb06f262")
                    RtsDefault_ACTIVE()
                    RetValue = True
                    Exit Sub
                End If
                ' Reached when REQUESTED_NO_SCP has no flag 10; the Case Else below covers ACTIVE,
                ' IMPERMISSIBLE and IMPERMISSIBLE_NO_SCP when no trigger above fired, which ends
                ' the caller's loop.
                RetValue = False
            Case Else
                RetValue = False
        End Select
    End Sub

    ''' <summary>
    ''' Registers the instance with the simulation support layer, passing the shared callbacks for
    ''' event injection and attribute get/set. It then creates the semaphore and the timer and,
    ''' under the lock, puts every hierarchy level into its NotIn value. Both the semaphore and the
    ''' timer are created only here, so handlers and SMStep depend on this method having run first.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        SU.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SU.SimInitialize()
        ' CurrentTime restarts at a new Time; SMStep overwrites it with the simulator's time on
        ' every step.
        CurrentTime = New Time()
        ' The class identifier passed here is the same one RtsGetAttributeValue returns for
        ' $ClassID. The three AddressOf arguments are the shared callbacks through which tools
        ' inject events and read or write attributes by name.
        SU.RtsNotifySynchronous(Me, SU.NotifyEnum.NotifySimInitialize,
         "aa0077b2-2dc6-48c1-84c0-0893c1f4c0d9",
         0,
         SU.NullString,
         AddressOf RtsInjectEvent,
         AddressOf RtsGetAttributeValue,
         AddressOf RtsSetAttributeValue)

        RtsCreateSemaphore(RtsBusy)
        RtsLock(RtsBusy)
        RtsCreateTimer(RtsAttESTABLISHING_Timer1)

        ' All three levels start at NotIn, so nothing is entered and no output port is written
        ' until the first SMQueueStep.
        RtsCurrent_S_SCI_Adj_Prim = RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_NotIn_S_SCI_Adj_Prim
        RtsCurrent_ACTIVE = RtsS_SCI_Adj_PrimACTIVE_States.RtsS_SCI_Adj_PrimACTIVE_States_NotIn_ACTIVE
        RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_NotIn_ESTABLISHING
        RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Only unregisters from the support layer; the state fields, timer and queue are left as they
    ''' are.
    ''' </summary>
    Public Sub SMGTerminate()
        SU.RtsUnregister(Me)
    End Sub

    ''' <summary>
    ''' Pipe-terminated list of state identifiers that were entered or exited since it was last
    ''' cleared. SenseTrigger consults it so that a state touched in the current change-event pass
    ''' cannot take a change transition again. Each identifier is appended at most once between
    ''' clears, because of the Contains check on the identifier plus its trailing pipe.
    ''' </summary>
    Private OperatedStates As String = ""

    ''' <summary>
    ''' Each RtsEnter_* method follows the same order: record the state in OperatedStates, notify
    ''' entry, report the state's path-style name to SimCore, set its level's field, then run entry
    ''' actions. Entering a state does not touch the lower levels; the default transitions or the
    ''' substate's own enter method set those.
    ''' </summary>
    Private Sub RtsEnter_ACTIVE()
        If Not OperatedStates.Contains("76e32db9-303e-447c-b57a-ed2ce330ccc1|") Then
            OperatedStates = OperatedStates & "76e32db9-303e-447c-b57a-ed2ce330ccc1|"
        End If
        SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateEntryBegin, "76e32db9-303e-447c-b57a-ed2ce330ccc1")
        SimCore.EnterState("76e32db9-303e-447c-b57a-ed2ce330ccc1", "ACTIVE")
        RtsCurrent_S_SCI_Adj_Prim = RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_ACTIVE
    End Sub

    Private Sub RtsEnter_IMPERMISSIBLE()
        If Not OperatedStates.Contains("11368da2-b500-4ca7-afef-e01e0da294b1|") Then
            OperatedStates = OperatedStates & "11368da2-b500-4ca7-afef-e01e0da294b1|"
        End If
        SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateEntryBegin, "11368da2-b500-4ca7-afef-e01e0da294b1")
        SimCore.EnterState("11368da2-b500-4ca7-afef-e01e0da294b1", "IMPERMISSIBLE")
        RtsCurrent_S_SCI_Adj_Prim = RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_IMPERMISSIBLE

        ' IMPERMISSIBLE publishes its name on the connection-state port. ACTIVE publishes nothing
        ' itself; its substates do.
        D50out_PDI_Connection_State.SetValue("IMPERMISSIBLE")
    End Sub

    Private Sub RtsEnter_IMPERMISSIBLE_NO_SCP()
        If Not OperatedStates.Contains("f15ddfda-e361-4c3e-9065-23f23cb8c629|") Then
            OperatedStates = OperatedStates & "f15ddfda-e361-4c3e-9065-23f23cb8c629|"
        End If
        SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateEntryBegin, "f15ddfda-e361-4c3e-9065-23f23cb8c629")
        SimCore.EnterState("f15ddfda-e361-4c3e-9065-23f23cb8c629", "IMPERMISSIBLE_NO_SCP")
        RtsCurrent_S_SCI_Adj_Prim = RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_IMPERMISSIBLE_NO_SCP

        D50out_PDI_Connection_State.SetValue("IMPERMISSIBLE_NO_SCP")
    End Sub

    Private Sub RtsEnter_REQUESTED_NO_SCP()
        If Not OperatedStates.Contains("40072b91-83c3-400b-aa8c-b9db141bfec2|") Then
            OperatedStates = OperatedStates & "40072b91-83c3-400b-aa8c-b9db141bfec2|"
        End If
        SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateEntryBegin, "40072b91-83c3-400b-aa8c-b9db141bfec2")
        SimCore.EnterState("40072b91-83c3-400b-aa8c-b9db141bfec2", "REQUESTED_NO_SCP")
        RtsCurrent_S_SCI_Adj_Prim = RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_REQUESTED_NO_SCP

        ' Entering REQUESTED_NO_SCP both reports the state and pulses the request to establish the
        ' SCP connection. Each re-entry, for example from IMPERMISSIBLE_NO_SCP on a severe-error
        ' reset, therefore asks for the connection again.
        D50out_PDI_Connection_State.SetValue("REQUESTED_NO_SCP")
        T6out_Establish_SCP_Connection.SetValue(True)
    End Sub

    ''' <summary>
    ''' Sets only the ACTIVE level; RtsDefault_ESTABLISHING picks the first handshake substate
    ''' afterwards.
    ''' </summary>
    Private Sub RtsEnter_ESTABLISHING()
        If Not OperatedStates.Contains("d555d319-1017-47c6-9ad6-cd136252607c|") Then
            OperatedStates = OperatedStates & "d555d319-1017-47c6-9ad6-cd136252607c|"
        End If
        SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateEntryBegin, "d555d319-1017-47c6-9ad6-cd136252607c")
        SimCore.EnterState("d555d319-1017-47c6-9ad6-cd136252607c", "ACTIVE::ESTABLISHING")
        RtsCurrent_ACTIVE = RtsS_SCI_Adj_PrimACTIVE_States.RtsS_SCI_Adj_PrimACTIVE_States_ESTABLISHING

        ' Starts the supervision timer with the latched limit from D2in_Con_tmax_PDI_Connection,
        ' counted from CurrentTime. RtsExit_ESTABLISHING stops it, and its expiry is handled in
        ' RtsESTABLISHING_Timer1_In_ACTIVE.
        RtsStartTimer(RtsAttESTABLISHING_Timer1, D2in_Con_tmax_PDI_Connection.GetLatchedValue(), CurrentTime)
    End Sub

    Private Sub RtsEnter_ESTABLISHED()
        If Not OperatedStates.Contains("9d76c18a-66aa-407d-8f55-bc969d523df3|") Then
            OperatedStates = OperatedStates & "9d76c18a-66aa-407d-8f55-bc969d523df3|"
        End If
        SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateEntryBegin, "9d76c18a-66aa-407d-8f55-bc969d523df3")
        SimCore.EnterState("9d76c18a-66aa-407d-8f55-bc969d523df3", "ACTIVE::ESTABLISHED")
        RtsCurrent_ACTIVE = RtsS_SCI_Adj_PrimACTIVE_States.RtsS_SCI_Adj_PrimACTIVE_States_ESTABLISHED

        D50out_PDI_Connection_State.SetValue("ESTABLISHED")
        ' Announces the established connection on p2inout; the matching PDI_Connection_Closed is
        ' sent by RtsExit_ESTABLISHED.
        p2inout.SendEvent(New PDI_Connection_Established())
    End Sub

    Private Sub RtsEnter_WAITING_FOR_VERSION_CHECK()
        If Not OperatedStates.Contains("76f17b5b-a995-4839-82f7-48141de1bb70|") Then
            OperatedStates = OperatedStates & "76f17b5b-a995-4839-82f7-48141de1bb70|"
        End If
        SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateEntryBegin, "76f17b5b-a995-4839-82f7-48141de1bb70")
        ' Handshake substates report three-level names joined by double colons, so SimCore sees
        ' the full path down from ACTIVE.
        SimCore.EnterState("76f17b5b-a995-4839-82f7-48141de1bb70", "ACTIVE::ESTABLISHING::WAITING_FOR_VERSION_CHECK")
        RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_WAITING_FOR_VERSION_CHECK

        D50out_PDI_Connection_State.SetValue("WAITING_FOR_VERSION_CHECK")
    End Sub

    Private Sub RtsEnter_WAITING_FOR_INITIALISATION()
        If Not OperatedStates.Contains("c6ff2c8f-42ea-4187-b07e-f72ed22670da|") Then
            OperatedStates = OperatedStates & "c6ff2c8f-42ea-4187-b07e-f72ed22670da|"
        End If
        SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateEntryBegin, "c6ff2c8f-42ea-4187-b07e-f72ed22670da")
        SimCore.EnterState("c6ff2c8f-42ea-4187-b07e-f72ed22670da", "ACTIVE::ESTABLISHING::WAITING_FOR_INITIALISATION")
        RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_WAITING_FOR_INITIALISATION

        D50out_PDI_Connection_State.SetValue("WAITING_FOR_INITIALISATION")
    End Sub

    Private Sub RtsEnter_RECEIVING_SEC_STATUS()
        If Not OperatedStates.Contains("4be494ad-356e-45f3-bd90-afd739ce0c61|") Then
            OperatedStates = OperatedStates & "4be494ad-356e-45f3-bd90-afd739ce0c61|"
        End If
        SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateEntryBegin, "4be494ad-356e-45f3-bd90-afd739ce0c61")
        SimCore.EnterState("4be494ad-356e-45f3-bd90-afd739ce0c61", "ACTIVE::ESTABLISHING::RECEIVING_SEC_STATUS")
        RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_RECEIVING_SEC_STATUS

        D50out_PDI_Connection_State.SetValue("RECEIVING_SEC_STATUS")
    End Sub

    Private Sub RtsEnter_CHECKING_SEC_STATUS()
        If Not OperatedStates.Contains("f095a382-b21f-407f-bade-645bac0634cf|") Then
            OperatedStates = OperatedStates & "f095a382-b21f-407f-bade-645bac0634cf|"
        End If
        SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateEntryBegin, "f095a382-b21f-407f-bade-645bac0634cf")
        SimCore.EnterState("f095a382-b21f-407f-bade-645bac0634cf", "ACTIVE::ESTABLISHING::CHECKING_SEC_STATUS")
        RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_CHECKING_SEC_STATUS

        ' Pulses the check request before the state text is published. Leaving this state requires
        ' a rising edge on T25in_Sec_Status_Report_Complete, which is handled as change flag 5.
        T27out_Check_Sec_Status.SetValue(True)
        D50out_PDI_Connection_State.SetValue("CHECKING_SEC_STATUS")
    End Sub

    Private Sub RtsEnter_SENDING_PRIM_STATUS()
        If Not OperatedStates.Contains("b631b039-c6bc-4bb0-8e55-8e1c3480a95b|") Then
            OperatedStates = OperatedStates & "b631b039-c6bc-4bb0-8e55-8e1c3480a95b|"
        End If
        SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateEntryBegin, "b631b039-c6bc-4bb0-8e55-8e1c3480a95b")
        SimCore.EnterState("b631b039-c6bc-4bb0-8e55-8e1c3480a95b", "ACTIVE::ESTABLISHING::SENDING_PRIM_STATUS")
        RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_SENDING_PRIM_STATUS

        ' Tells the p2inout side to start its status report; a Prim_Status_Report_Completed
        ' message (id 8) then moves the machine to WAITING_FOR_INIT_COMPLETION.
        p2inout.SendEvent(New Start_Prim_Status_Report())
        D50out_PDI_Connection_State.SetValue("SENDING_PRIM_STATUS")
    End Sub

    Private Sub RtsEnter_WAITING_FOR_INIT_COMPLETION()
        If Not OperatedStates.Contains("91b2074c-3381-49b0-86d8-e1875947033b|") Then
            OperatedStates = OperatedStates & "91b2074c-3381-49b0-86d8-e1875947033b|"
        End If
        SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateEntryBegin, "91b2074c-3381-49b0-86d8-e1875947033b")
        SimCore.EnterState("91b2074c-3381-49b0-86d8-e1875947033b", "ACTIVE::ESTABLISHING::WAITING_FOR_INIT_COMPLETION")
        RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_WAITING_FOR_INIT_COMPLETION

        ' Sends Msg_Status_Report_Completed on P1inout; the handshake finishes when
        ' Msg_Initialisation_Completed (id 6) arrives.
        P1inout.SendEvent(New Msg_Status_Report_Completed())
        D50out_PDI_Connection_State.SetValue("WAITING_FOR_INIT_COMPLETION")
    End Sub

    ''' <summary>
    ''' Each RtsExit_* method acts only when its level currently holds that state, so calling it for
    ''' a state that is not held does nothing. Exiting does not change that level's own field; the
    ''' next enter overwrites it.
    ''' </summary>
    Private Sub RtsExit_ACTIVE()
        If RtsCurrent_S_SCI_Adj_Prim = RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_ACTIVE Then
            SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateExitBegin, "76e32db9-303e-447c-b57a-ed2ce330ccc1")
            RtsExitSSOf_ACTIVE()
        End If
    End Sub

    Private Sub RtsExit_IMPERMISSIBLE()
        If RtsCurrent_S_SCI_Adj_Prim = RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_IMPERMISSIBLE Then
            SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateExitBegin, "11368da2-b500-4ca7-afef-e01e0da294b1")
            RtsExitSSOf_IMPERMISSIBLE()
        End If
    End Sub

    Private Sub RtsExit_IMPERMISSIBLE_NO_SCP()
        If RtsCurrent_S_SCI_Adj_Prim = RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_IMPERMISSIBLE_NO_SCP Then
            SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateExitBegin, "f15ddfda-e361-4c3e-9065-23f23cb8c629")
            RtsExitSSOf_IMPERMISSIBLE_NO_SCP()
        End If
    End Sub

    Private Sub RtsExit_REQUESTED_NO_SCP()
        If RtsCurrent_S_SCI_Adj_Prim = RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_REQUESTED_NO_SCP Then
            SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateExitBegin, "40072b91-83c3-400b-aa8c-b9db141bfec2")
            RtsExitSSOf_REQUESTED_NO_SCP()
        End If
    End Sub

    Private Sub RtsExit_ESTABLISHING()
        If RtsCurrent_ACTIVE = RtsS_SCI_Adj_PrimACTIVE_States.RtsS_SCI_Adj_PrimACTIVE_States_ESTABLISHING Then
            SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateExitBegin, "d555d319-1017-47c6-9ad6-cd136252607c")
            RtsExitSSOf_ESTABLISHING()
            ' Stopping the timer here covers every way out of ESTABLISHING: reaching ESTABLISHED,
            ' leaving ACTIVE, and the timeout restart.
            RtsStopTimer(RtsAttESTABLISHING_Timer1)
        End If
    End Sub

    Private Sub RtsExit_ESTABLISHED()
        If RtsCurrent_ACTIVE = RtsS_SCI_Adj_PrimACTIVE_States.RtsS_SCI_Adj_PrimACTIVE_States_ESTABLISHED Then
            SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateExitBegin, "9d76c18a-66aa-407d-8f55-bc969d523df3")
            RtsExitSSOf_ESTABLISHED()
            ' Sent on every exit from ESTABLISHED, including when ACTIVE is left because of an
            ' error, so the p2inout side learns that the connection is closed.
            p2inout.SendEvent(New PDI_Connection_Closed())
        End If
    End Sub

    Private Sub RtsExit_WAITING_FOR_VERSION_CHECK()
        If RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_WAITING_FOR_VERSION_CHECK Then
            SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateExitBegin, "76f17b5b-a995-4839-82f7-48141de1bb70")
            RtsExitSSOf_WAITING_FOR_VERSION_CHECK()
        End If
    End Sub

    Private Sub RtsExit_WAITING_FOR_INITIALISATION()
        If RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_WAITING_FOR_INITIALISATION Then
            SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateExitBegin, "c6ff2c8f-42ea-4187-b07e-f72ed22670da")
            RtsExitSSOf_WAITING_FOR_INITIALISATION()
        End If
    End Sub

    Private Sub RtsExit_RECEIVING_SEC_STATUS()
        If RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_RECEIVING_SEC_STATUS Then
            SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateExitBegin, "4be494ad-356e-45f3-bd90-afd739ce0c61")
            RtsExitSSOf_RECEIVING_SEC_STATUS()
        End If
    End Sub

    Private Sub RtsExit_CHECKING_SEC_STATUS()
        If RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_CHECKING_SEC_STATUS Then
            SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateExitBegin, "f095a382-b21f-407f-bade-645bac0634cf")
            RtsExitSSOf_CHECKING_SEC_STATUS()
        End If
    End Sub

    Private Sub RtsExit_SENDING_PRIM_STATUS()
        If RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_SENDING_PRIM_STATUS Then
            SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateExitBegin, "b631b039-c6bc-4bb0-8e55-8e1c3480a95b")
            RtsExitSSOf_SENDING_PRIM_STATUS()
        End If
    End Sub

    Private Sub RtsExit_WAITING_FOR_INIT_COMPLETION()
        If RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_WAITING_FOR_INIT_COMPLETION Then
            SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateExitBegin, "91b2074c-3381-49b0-86d8-e1875947033b")
            RtsExitSSOf_WAITING_FOR_INIT_COMPLETION()
        End If
    End Sub

    ''' <summary>
    ''' Default entry into ACTIVE. The paired entry and exit notifications mark the initial
    ''' pseudo-state, then ACTIVE is entered and control continues into ESTABLISHING. Both ways into
    ''' ACTIVE use this method: from REQUESTED_NO_SCP on SCP establishment, and from IMPERMISSIBLE
    ''' on a severe-error reset.
    ''' </summary>
    Private Sub RtsDefault_ACTIVE()
        SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateEntryBegin, "17adb5c6-9141-405a-b0f9-431b3882ca8d")
        SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateExitBegin, "17adb5c6-9141-405a-b0f9-431b3882ca8d")
        RtsEnter_ACTIVE
        SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "f81d2f47-c126-413e-ae89-c44ddcd6b20f")
        RtsDefault_ESTABLISHING()
    End Sub

    ''' <summary>
    ''' Default entry into ESTABLISHING, which the timeout transition also reuses to restart the
    ''' handshake. The order matters: ESTABLISHING is entered first so its timer runs before
    ''' Establishing_PDI_Connection and the version check with the latched PDI version are sent.
    ''' WAITING_FOR_VERSION_CHECK is set last, ready for the reply.
    ''' </summary>
    Private Sub RtsDefault_ESTABLISHING()
        SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateEntryBegin, "b0bae172-da3d-48d1-b935-cbc011fb07c9")
        SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyStateExitBegin, "b0bae172-da3d-48d1-b935-cbc011fb07c9")
        RtsEnter_ESTABLISHING
        SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "8fc03dc4-0a10-4d92-a2b1-523e471d86f7")
        p2inout.SendEvent(New Establishing_PDI_Connection())
        P1inout.SendEvent(New Cd_PDI_Version_Check(D3in_Con_PDI_Version.GetLatchedValue()))
        RtsEnter_WAITING_FOR_VERSION_CHECK
    End Sub

    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer,
        ByRef TheEvent As System.String,
        ByRef Params As SimSupport.SimStringArray,
        ByRef pInstance As S_SCI_Adj_Prim)
    End Sub

    ''' <summary>
    ''' Callback registered in SMGInitialize that reads state by name. For a known field name, the
    ''' field is converted to text into Value and RetValue carries the converter's result. The
    ''' $-prefixed names return the class or model identifier or the attribute list and leave
    ''' RetValue at 0. Any other name leaves Value untouched and returns 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer,
        ByRef Name As System.String,
        ByRef Value As System.String,
        ByVal buflen As Integer,
        ByRef pInstance As S_SCI_Adj_Prim)
        Dim InternalReturnValue As Integer = 0
        If Name = "RtsCurrent_S_SCI_Adj_Prim" Then InternalReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_Adj_Prim,
                                "RtsS_SCI_Adj_Prim_States")
        If Name = "RtsCurrent_ACTIVE" Then InternalReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ACTIVE,
                                "RtsS_SCI_Adj_PrimACTIVE_States")
        If Name = "RtsCurrent_ESTABLISHING" Then InternalReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ESTABLISHING,
                                "RtsS_SCI_Adj_PrimESTABLISHING_States")
        If Name = "RtsBusy" Then InternalReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy,
                                "SMSupport.RtsSemaphore")
        If Name = "RtsCurrent_S_SCI_Adj_Prim" Then InternalReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_Adj_Prim,
                                "RtsS_SCI_Adj_Prim_States")
        If Name = "RtsCurrent_ACTIVE" Then InternalReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ACTIVE,
                                "RtsS_SCI_Adj_PrimACTIVE_States")
        If Name = "RtsCurrent_ESTABLISHING" Then InternalReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ESTABLISHING,
                                "RtsS_SCI_Adj_PrimESTABLISHING_States")
        If Name = "RtsBusy" Then InternalReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy,
                                "SMSupport.RtsSemaphore")
        If Name = "$ClassID" Then
            Value = "aa0077b2-2dc6-48c1-84c0-0893c1f4c0d9"
        End If
        If Name = "$Model" Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If
        ' The attribute list is a count followed by the names, each one preceded by a pipe.
        If Name = "$AttributeNames" Then
            Value = "8"
            Value = Value + "|RtsCurrent_S_SCI_Adj_Prim"
            Value = Value + "|RtsCurrent_ACTIVE"
            Value = Value + "|RtsCurrent_ESTABLISHING"
            Value = Value + "|RtsBusy"
            Value = Value + "|RtsCurrent_S_SCI_Adj_Prim"
            Value = Value + "|RtsCurrent_ACTIVE"
            Value = Value + "|RtsCurrent_ESTABLISHING"
            Value = Value + "|RtsBusy"
        End If
        RetValue = InternalReturnValue
    End Sub

    ''' <summary>
    ''' Writes a state field from text by direct assignment, so no exit or entry actions run and no
    ''' timer is started or stopped. Any other name changes nothing and returns 0.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer,
        ByRef Name As System.String,
        ByRef Value As System.String,
        ByRef pInstance As S_SCI_Adj_Prim)
        Dim InternalReturnValue As Integer = 0
        If Name = "RtsCurrent_S_SCI_Adj_Prim" Then InternalReturnValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_S_SCI_Adj_Prim, Value,
                                "RtsS_SCI_Adj_Prim_States",
                                GetType(RtsS_SCI_Adj_Prim_States))
        If Name = "RtsCurrent_ACTIVE" Then InternalReturnValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_ACTIVE, Value,
                                "RtsS_SCI_Adj_PrimACTIVE_States",
                                GetType(RtsS_SCI_Adj_PrimACTIVE_States))
        If Name = "RtsCurrent_ESTABLISHING" Then InternalReturnValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_ESTABLISHING, Value,
                                "RtsS_SCI_Adj_PrimESTABLISHING_States",
                                GetType(RtsS_SCI_Adj_PrimESTABLISHING_States))
        If Name = "RtsBusy" Then InternalReturnValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value,
                                "SMSupport.RtsSemaphore",
                                GetType(SMSupport.RtsSemaphore))
        RetValue = InternalReturnValue
    End Sub

    ''' <summary>
    ''' All public event handlers share one pattern. Each takes RtsBusy, lets its event-specific
    ''' method perform at most one transition, runs RtsRunToCompletion until it reports nothing more
    ''' to do, and then releases the lock. The completion loop passes ChangeEventsActive as False,
    ''' so only the initial transition can fire there.
    ''' </summary>
    Public Sub RtsMsg_Reset_PDI(
         ByVal ReportedResetReason As ResetReason)
        Dim RetVal As Boolean = False
        RtsLock(RtsBusy)

        RtsMsg_Reset_PDI_In_S_SCI_Adj_Prim(RetVal, ReportedResetReason)
        ' RetVal is forced to True so the completion loop runs at least once, whether or not the
        ' event caused a transition.
        RetVal = True
        Do While RetVal
            RtsRunToCompletion(RetVal)
        Loop
        RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Runs when SMStep sees the timer elapse, and is handled like a message event under the same
    ''' lock.
    ''' </summary>
    Private Sub RtsESTABLISHING_Timer1()
        RtsStopTimer(RtsAttESTABLISHING_Timer1)
        Dim RetVal As Boolean = False
        RtsLock(RtsBusy)

        RtsESTABLISHING_Timer1_In_S_SCI_Adj_Prim(RetVal)
        RetVal = True
        Do While RetVal
            RtsRunToCompletion(RetVal)
        Loop
        RtsUnlock(RtsBusy)
    End Sub

    Public Sub RtsMsg_PDI_Version_Check(
         ByVal Result As String,
         ByVal ChecksumData As String,
         ByVal PDIVersion As String)
        Dim RetVal As Boolean = False
        RtsLock(RtsBusy)

        RtsMsg_PDI_Version_Check_In_S_SCI_Adj_Prim(RetVal, Result, ChecksumData, PDIVersion)
        RetVal = True
        Do While RetVal
            RtsRunToCompletion(RetVal)
        Loop
        RtsUnlock(RtsBusy)
    End Sub

    Public Sub RtsMsg_Start_Initialisation()
        Dim RetVal As Boolean = False
        RtsLock(RtsBusy)

        RtsMsg_Start_Initialisation_In_S_SCI_Adj_Prim(RetVal)
        RetVal = True
        Do While RetVal
            RtsRunToCompletion(RetVal)
        Loop
        RtsUnlock(RtsBusy)
    End Sub

    Public Sub RtsMsg_Status_Report_Completed()
        Dim RetVal As Boolean = False
        RtsLock(RtsBusy)

        RtsMsg_Status_Report_Completed_In_S_SCI_Adj_Prim(RetVal)
        RetVal = True
        Do While RetVal
            RtsRunToCompletion(RetVal)
        Loop
        RtsUnlock(RtsBusy)
    End Sub

    Public Sub RtsPrim_Status_Report_Completed()
        Dim RetVal As Boolean = False
        RtsLock(RtsBusy)

        RtsPrim_Status_Report_Completed_In_S_SCI_Adj_Prim(RetVal)
        RetVal = True
        Do While RetVal
            RtsRunToCompletion(RetVal)
        Loop
        RtsUnlock(RtsBusy)
    End Sub

    Public Sub RtsMsg_Initialisation_Completed()
        Dim RetVal As Boolean = False
        RtsLock(RtsBusy)

        RtsMsg_Initialisation_Completed_In_S_SCI_Adj_Prim(RetVal)
        RetVal = True
        Do While RetVal
            RtsRunToCompletion(RetVal)
        Loop
        RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Handles a reset reported by the other side while in ACTIVE at any depth, including
    ''' ESTABLISHED. ProtocolError, ContentTelegramError and FormalTelegramError each record a close
    ''' reason starting with Sec and move to IMPERMISSIBLE without sending Cd_Close_PDI. Any other
    ''' reason, or any other top-level state, is ignored with RetValue False.
    ''' </summary>
    Private Sub RtsMsg_Reset_PDI_In_S_SCI_Adj_Prim(ByRef RetValue As Boolean,
        ByVal ReportedResetReason As ResetReason)
        If RtsCurrent_S_SCI_Adj_Prim = RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_ACTIVE Then

            If ReportedResetReason = ResetReason.ProtocolError Then
                RtsExit_ACTIVE
                SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "49d4eab4-f53d-4d02-b28f-cef32968eebd")
                d60out_PDI_Close_Reason.SetValue("Sec Protocol Error")
                RtsEnter_IMPERMISSIBLE()
                RetValue = True
                Exit Sub
            End If

            If ReportedResetReason = ResetReason.ContentTelegramError Then
                RtsExit_ACTIVE
                SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "3d170e5a-c773-4d60-af45-f73bb6bdd4b7")
                d60out_PDI_Close_Reason.SetValue("Sec Content Telegram Error")
                RtsEnter_IMPERMISSIBLE()
                RetValue = True
                Exit Sub
            End If

            If ReportedResetReason = ResetReason.FormalTelegramError Then
                RtsExit_ACTIVE
                SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "98aee4e9-eb7f-4b90-95a3-cc03b6c045dd")
                d60out_PDI_Close_Reason.SetValue("Sec Formal Telegram Error")
                RtsEnter_IMPERMISSIBLE()
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    ''' <summary>
    ''' Event methods dispatch down the hierarchy: the top level checks for ACTIVE, the ACTIVE level
    ''' checks for ESTABLISHING, and the innermost level decides. RetValue stays False unless some
    ''' level takes a transition.
    ''' </summary>
    Private Sub RtsESTABLISHING_Timer1_In_S_SCI_Adj_Prim(ByRef RetValue As Boolean)
        If RtsCurrent_S_SCI_Adj_Prim = RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_ACTIVE Then
            RtsESTABLISHING_Timer1_In_ACTIVE(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    ''' <summary>
    ''' Timeout while still establishing. ESTABLISHING is exited, which stops the timer and leaves
    ''' its substate, and the close is announced on both ports with reason Timeout.
    ''' RtsDefault_ESTABLISHING then restarts at WAITING_FOR_VERSION_CHECK with a fresh timer and a
    ''' new version check. ACTIVE itself is not exited, and in ESTABLISHED the event is ignored.
    ''' </summary>
    Private Sub RtsESTABLISHING_Timer1_In_ACTIVE(ByRef RetValue As Boolean)
        If RtsCurrent_ACTIVE = RtsS_SCI_Adj_PrimACTIVE_States.RtsS_SCI_Adj_PrimACTIVE_States_ESTABLISHING Then

            RtsExit_ESTABLISHING
            SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "cf32c218-5fa9-47ab-a1a9-8e9e87df77f5")
            p2inout.SendEvent(New PDI_Connection_Closed())
            P1inout.SendEvent(New Cd_Close_PDI(CloseReason.Timeout))
            d60out_PDI_Close_Reason.SetValue("PDI Timeout")
            RtsDefault_ESTABLISHING()
            RetValue = True
        Else
            RetValue = False
        End If
    End Sub

    Private Sub RtsMsg_PDI_Version_Check_In_S_SCI_Adj_Prim(ByRef RetValue As Boolean,
        ByVal Result As String,
        ByVal ChecksumData As String,
        ByVal PDIVersion As String)
        If RtsCurrent_S_SCI_Adj_Prim = RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_ACTIVE Then
            RtsMsg_PDI_Version_Check_In_ACTIVE(RetValue, Result, ChecksumData, PDIVersion)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsMsg_PDI_Version_Check_In_ACTIVE(ByRef RetValue As Boolean,
        ByVal Result As String,
        ByVal ChecksumData As String,
        ByVal PDIVersion As String)
        If RtsCurrent_ACTIVE = RtsS_SCI_Adj_PrimACTIVE_States.RtsS_SCI_Adj_PrimACTIVE_States_ESTABLISHING Then
            RtsMsg_PDI_Version_Check_In_ESTABLISHING(RetValue, Result, ChecksumData, PDIVersion)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    ''' <summary>
    ''' Only WAITING_FOR_VERSION_CHECK reacts, and there are three outcomes. A Result of "match"
    ''' with ChecksumData equal to the latched D4in_Con_Checksum_Data proceeds to the initialisation
    ''' request. A "match" with a different checksum, or a "not match", leaves ACTIVE for
    ''' IMPERMISSIBLE with a close command. Any other Result text is ignored with RetValue False.
    ''' </summary>
    Private Sub RtsMsg_PDI_Version_Check_In_ESTABLISHING(ByRef RetValue As Boolean,
        ByVal Result As String,
        ByVal ChecksumData As String,
        ByVal PDIVersion As String)
        If RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_WAITING_FOR_VERSION_CHECK Then
            If Result = "match" And ChecksumData = D4in_Con_Checksum_Data.GetLatchedValue Then
                RtsExit_WAITING_FOR_VERSION_CHECK()
                SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "4fc63433-9c66-459c-8299-c729da54b8dc")
                ' This is the only place Cd_Initialisation_Request is sent; the reply,
                ' Msg_Start_Initialisation, is expected in WAITING_FOR_INITIALISATION.
                P1inout.SendEvent(New Cd_Initialisation_Request())
                RtsEnter_WAITING_FOR_INITIALISATION()
                RetValue = True
                Exit Sub
            End If
            If Result = "match" And Not ChecksumData = D4in_Con_Checksum_Data.GetLatchedValue Then
                ' Leaves through RtsExit_ACTIVE rather than through the substate alone, so the
                ' timer stops and all lower levels return to NotIn before IMPERMISSIBLE is
                ' entered.
                RtsExit_ACTIVE()
                SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "74be191c-2ec2-4157-9bb3-d6dbd72ae28d")
                d60out_PDI_Close_Reason.SetValue("PDI Checksum Mismatch")
                P1inout.SendEvent(New Cd_Close_PDI(CloseReason.ChecksumMismatch))
                RtsEnter_IMPERMISSIBLE()
                RetValue = True
                Exit Sub
            End If

            If Result = "not match" Then
                RtsExit_ACTIVE()
                SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "1142af8e-7d94-4c4e-991a-ea97708fc253")
                d60out_PDI_Close_Reason.SetValue("PDI Other Version Required")
                P1inout.SendEvent(New Cd_Close_PDI(CloseReason.OtherVersionRequired))
                RtsEnter_IMPERMISSIBLE()
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsMsg_Start_Initialisation_In_S_SCI_Adj_Prim(ByRef RetValue As Boolean)
        If RtsCurrent_S_SCI_Adj_Prim = RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_ACTIVE Then
            RtsMsg_Start_Initialisation_In_ACTIVE(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsMsg_Start_Initialisation_In_ACTIVE(ByRef RetValue As Boolean)
        If RtsCurrent_ACTIVE = RtsS_SCI_Adj_PrimACTIVE_States.RtsS_SCI_Adj_PrimACTIVE_States_ESTABLISHING Then
            RtsMsg_Start_Initialisation_In_ESTABLISHING(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    ''' <summary>
    ''' Moves from WAITING_FOR_INITIALISATION to RECEIVING_SEC_STATUS on Msg_Start_Initialisation
    ''' (id 4); in any other substate the message is ignored.
    ''' </summary>
    Private Sub RtsMsg_Start_Initialisation_In_ESTABLISHING(ByRef RetValue As Boolean)
        If RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_WAITING_FOR_INITIALISATION Then

            RtsExit_WAITING_FOR_INITIALISATION()
            SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "d14404fe-a957-47ff-8a05-76f2999d86af")
            RtsEnter_RECEIVING_SEC_STATUS()
            RetValue = True
        Else
            RetValue = False
        End If
    End Sub

    Private Sub RtsMsg_Status_Report_Completed_In_S_SCI_Adj_Prim(ByRef RetValue As Boolean)
        If RtsCurrent_S_SCI_Adj_Prim = RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_ACTIVE Then
            RtsMsg_Status_Report_Completed_In_ACTIVE(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsMsg_Status_Report_Completed_In_ACTIVE(ByRef RetValue As Boolean)
        If RtsCurrent_ACTIVE = RtsS_SCI_Adj_PrimACTIVE_States.RtsS_SCI_Adj_PrimACTIVE_States_ESTABLISHING Then
            RtsMsg_Status_Report_Completed_In_ESTABLISHING(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    ''' <summary>
    ''' Moves from RECEIVING_SEC_STATUS to CHECKING_SEC_STATUS on Msg_Status_Report_Completed (id
    ''' 13); entering that state pulses T27out_Check_Sec_Status.
    ''' </summary>
    Private Sub RtsMsg_Status_Report_Completed_In_ESTABLISHING(ByRef RetValue As Boolean)
        If RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_RECEIVING_SEC_STATUS Then

            RtsExit_RECEIVING_SEC_STATUS()
            SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "160de229-b06e-4738-841c-fbd1b243cff9")
            RtsEnter_CHECKING_SEC_STATUS()
            RetValue = True
        Else
            RetValue = False
        End If
    End Sub

    Private Sub RtsPrim_Status_Report_Completed_In_S_SCI_Adj_Prim(ByRef RetValue As Boolean)
        If RtsCurrent_S_SCI_Adj_Prim = RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_ACTIVE Then
            RtsPrim_Status_Report_Completed_In_ACTIVE(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsPrim_Status_Report_Completed_In_ACTIVE(ByRef RetValue As Boolean)
        If RtsCurrent_ACTIVE = RtsS_SCI_Adj_PrimACTIVE_States.RtsS_SCI_Adj_PrimACTIVE_States_ESTABLISHING Then
            RtsPrim_Status_Report_Completed_In_ESTABLISHING(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    ''' <summary>
    ''' Moves from SENDING_PRIM_STATUS to WAITING_FOR_INIT_COMPLETION on
    ''' Prim_Status_Report_Completed; in any other substate the message is ignored.
    ''' </summary>
    Private Sub RtsPrim_Status_Report_Completed_In_ESTABLISHING(ByRef RetValue As Boolean)
        If RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_SENDING_PRIM_STATUS Then

            RtsExit_SENDING_PRIM_STATUS()
            SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "d34ce729-822e-4dc5-8765-d12d54dff527")
            RtsEnter_WAITING_FOR_INIT_COMPLETION()
            RetValue = True
        Else
            RetValue = False
        End If
    End Sub

    Private Sub RtsMsg_Initialisation_Completed_In_S_SCI_Adj_Prim(ByRef RetValue As Boolean)
        If RtsCurrent_S_SCI_Adj_Prim = RtsS_SCI_Adj_Prim_States.RtsS_SCI_Adj_Prim_States_ACTIVE Then
            RtsMsg_Initialisation_Completed_In_ACTIVE(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    Private Sub RtsMsg_Initialisation_Completed_In_ACTIVE(ByRef RetValue As Boolean)
        If RtsCurrent_ACTIVE = RtsS_SCI_Adj_PrimACTIVE_States.RtsS_SCI_Adj_PrimACTIVE_States_ESTABLISHING Then
            RtsMsg_Initialisation_Completed_In_ESTABLISHING(RetValue)
            If RetValue Then
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub

    ''' <summary>
    ''' Completes the handshake: exiting ESTABLISHING stops the timer and clears the substate, and
    ''' then ESTABLISHED is entered within ACTIVE.
    ''' </summary>
    Private Sub RtsMsg_Initialisation_Completed_In_ESTABLISHING(ByRef RetValue As Boolean)
        If RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_WAITING_FOR_INIT_COMPLETION Then

            RtsExit_ESTABLISHING()
            SU.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.NotifyTransitionBegin, "595bb1f1-40af-4bb8-97c9-1c509ea9bf1d")
            RtsEnter_ESTABLISHED()
            RetValue = True
        Else
            RetValue = False
        End If
    End Sub

    ''' <summary>
    ''' Exits the current ACTIVE substate, innermost first, then marks the level NotIn so that
    ''' checks on RtsCurrent_ACTIVE fail outside ACTIVE. Like every RtsExitSSOf_* method, it also
    ''' records its state in OperatedStates.
    ''' </summary>
    Private Sub RtsExitSSOf_ACTIVE()
        If Not OperatedStates.Contains("76e32db9-303e-447c-b57a-ed2ce330ccc1|") Then
            OperatedStates = OperatedStates & "76e32db9-303e-447c-b57a-ed2ce330ccc1|"
        End If
        Select Case RtsCurrent_ACTIVE
            Case RtsS_SCI_Adj_PrimACTIVE_States.RtsS_SCI_Adj_PrimACTIVE_States_ESTABLISHING
                RtsExit_ESTABLISHING()
            Case RtsS_SCI_Adj_PrimACTIVE_States.RtsS_SCI_Adj_PrimACTIVE_States_ESTABLISHED
                RtsExit_ESTABLISHED()
        End Select
        RtsCurrent_ACTIVE = RtsS_SCI_Adj_PrimACTIVE_States.RtsS_SCI_Adj_PrimACTIVE_States_NotIn_ACTIVE
    End Sub

    ''' <summary>
    ''' IMPERMISSIBLE has no substates, so its RtsExitSSOf_* method only records the state in
    ''' OperatedStates, like the other leaf-state versions below.
    ''' </summary>
    Private Sub RtsExitSSOf_IMPERMISSIBLE()
        If Not OperatedStates.Contains("11368da2-b500-4ca7-afef-e01e0da294b1|") Then
            OperatedStates = OperatedStates & "11368da2-b500-4ca7-afef-e01e0da294b1|"
        End If
    End Sub

    Private Sub RtsExitSSOf_IMPERMISSIBLE_NO_SCP()
        If Not OperatedStates.Contains("f15ddfda-e361-4c3e-9065-23f23cb8c629|") Then
            OperatedStates = OperatedStates & "f15ddfda-e361-4c3e-9065-23f23cb8c629|"
        End If
    End Sub

    Private Sub RtsExitSSOf_REQUESTED_NO_SCP()
        If Not OperatedStates.Contains("40072b91-83c3-400b-aa8c-b9db141bfec2|") Then
            OperatedStates = OperatedStates & "40072b91-83c3-400b-aa8c-b9db141bfec2|"
        End If
    End Sub

    ''' <summary>
    ''' Exits whichever handshake substate is current, then sets NotIn so the CHECKING_SEC_STATUS
    ''' check at the top of RtsRunToCompletion cannot fire afterwards.
    ''' </summary>
    Private Sub RtsExitSSOf_ESTABLISHING()
        If Not OperatedStates.Contains("d555d319-1017-47c6-9ad6-cd136252607c|") Then
            OperatedStates = OperatedStates & "d555d319-1017-47c6-9ad6-cd136252607c|"
        End If
        Select Case RtsCurrent_ESTABLISHING
            Case RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_WAITING_FOR_VERSION_CHECK
                RtsExit_WAITING_FOR_VERSION_CHECK()
            Case RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_WAITING_FOR_INITIALISATION
                RtsExit_WAITING_FOR_INITIALISATION()
            Case RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_RECEIVING_SEC_STATUS
                RtsExit_RECEIVING_SEC_STATUS()
            Case RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_CHECKING_SEC_STATUS
                RtsExit_CHECKING_SEC_STATUS()
            Case RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_SENDING_PRIM_STATUS
                RtsExit_SENDING_PRIM_STATUS()
            Case RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_WAITING_FOR_INIT_COMPLETION
                RtsExit_WAITING_FOR_INIT_COMPLETION()
        End Select
        RtsCurrent_ESTABLISHING = RtsS_SCI_Adj_PrimESTABLISHING_States.RtsS_SCI_Adj_PrimESTABLISHING_States_NotIn_ESTABLISHING
    End Sub

    Private Sub RtsExitSSOf_ESTABLISHED()
        If Not OperatedStates.Contains("9d76c18a-66aa-407d-8f55-bc969d523df3|") Then
            OperatedStates = OperatedStates & "9d76c18a-66aa-407d-8f55-bc969d523df3|"
        End If
    End Sub

    Private Sub RtsExitSSOf_WAITING_FOR_VERSION_CHECK()
        If Not OperatedStates.Contains("76f17b5b-a995-4839-82f7-48141de1bb70|") Then
            OperatedStates = OperatedStates & "76f17b5b-a995-4839-82f7-48141de1bb70|"
        End If
    End Sub

    Private Sub RtsExitSSOf_WAITING_FOR_INITIALISATION()
        If Not OperatedStates.Contains("c6ff2c8f-42ea-4187-b07e-f72ed22670da|") Then
            OperatedStates = OperatedStates & "c6ff2c8f-42ea-4187-b07e-f72ed22670da|"
        End If
    End Sub

    Private Sub RtsExitSSOf_RECEIVING_SEC_STATUS()
        If Not OperatedStates.Contains("4be494ad-356e-45f3-bd90-afd739ce0c61|") Then
            OperatedStates = OperatedStates & "4be494ad-356e-45f3-bd90-afd739ce0c61|"
        End If
    End Sub

    Private Sub RtsExitSSOf_CHECKING_SEC_STATUS()
        If Not OperatedStates.Contains("f095a382-b21f-407f-bade-645bac0634cf|") Then
            OperatedStates = OperatedStates & "f095a382-b21f-407f-bade-645bac0634cf|"
        End If
    End Sub

    Private Sub RtsExitSSOf_SENDING_PRIM_STATUS()
        If Not OperatedStates.Contains("b631b039-c6bc-4bb0-8e55-8e1c3480a95b|") Then
            OperatedStates = OperatedStates & "b631b039-c6bc-4bb0-8e55-8e1c3480a95b|"
        End If
    End Sub

    Private Sub RtsExitSSOf_WAITING_FOR_INIT_COMPLETION()
        If Not OperatedStates.Contains("91b2074c-3381-49b0-86d8-e1875947033b|") Then
            OperatedStates = OperatedStates & "91b2074c-3381-49b0-86d8-e1875947033b|"
        End If
    End Sub

    ''' <summary>
    ''' Advances the timer to the new time and runs its handler if it has elapsed, then reports in
    ''' TTL how long until the next timer-driven change. Example: if TimeToLive returns 300, TTL is
    ''' 300; if it returns more than 10000, TTL is 10000.
    ''' </summary>
    Public Sub SMStep(NewCurrentTime As Time, ByRef TTL As Duration)
        Dim MinTTL As Duration = 10000
        CurrentTime = NewCurrentTime
        RtsAttESTABLISHING_Timer1.TStep(CurrentTime)
        If RtsAttESTABLISHING_Timer1.HasElapsed() Then
            ' The timer is stopped before the callback runs. RtsEnter_ESTABLISHING starts it again
            ' when the timeout restarts the handshake.
            RtsAttESTABLISHING_Timer1.TStop()
            RtsESTABLISHING_Timer1_CallBack(Me)
        End If
        MinTTL = Duration.MinOf(MinTTL, RtsAttESTABLISHING_Timer1.TimeToLive())
        TTL = MinTTL
    End Sub

    ''' <summary>
    ''' Entry point for each simulation step. The first call runs RtsRunToCompletion until the
    ''' initial transition into REQUESTED_NO_SCP settles. Every call then dispatches all queued
    ''' messages, advances the timer and finally evaluates change events, so when a message and an
    ''' input edge arrive in the same step, the message is handled first. The CurrentTime parameter
    ''' shadows the field; SMStep copies it into the field.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        If Not SMStarted
            Dim RetVal As Boolean = True
            Do While RetVal
                RtsRunToCompletion(RetVal)
            Loop
            SMStarted = True
        End If
        ' DispatchAllExisting hands each queued message to S_SCI_Adj_PrimSMQueue.DispatchOne,
        ' which calls the matching public handler.
        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub

    ''' <summary>
    ''' Simulation time of the latest SMStep; it serves as the start time whenever the ESTABLISHING
    ''' timer is started.
    ''' </summary>
    Private CurrentTime As Time
    Const TickDivider As Single = 0.05F

    ''' <summary>
    ''' False until SMQueueStep has run the initial transition once.
    ''' </summary>
    Private SMStarted As Boolean
    ''' <summary>
    ''' Sender of the message being dispatched; DispatchOne sets it before calling the handler.
    ''' </summary>
    Protected Sender As Object

    ''' <summary>
    ''' Each trigger N has ChgFlgN, True for the current pass when its input rose, and ChgFlgLastN,
    ''' the input value seen by the previous RunChangeEvents, which is used for edge detection.
    ''' Flags 1 and 6 read T10in_SCP_Connection_Terminated, 7 and 8 read T45in_Reset_Severe_Error,
    ''' and 9 and 10 read T5in_SCP_Connection_Established, because one input drives transitions from
    ''' different source states.
    ''' </summary>
    Private ChgFlgLast6 As Boolean
    Private ChgFlg6 As Boolean
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private ChgFlgLast7 As Boolean
    Private ChgFlg7 As Boolean
    Private ChgFlgLast4 As Boolean
    Private ChgFlg4 As Boolean
    Private ChgFlgLast8 As Boolean
    Private ChgFlg8 As Boolean
    Private ChgFlgLast2 As Boolean
    Private ChgFlg2 As Boolean
    Private ChgFlgLast10 As Boolean
    Private ChgFlg10 As Boolean
    Private ChgFlgLast9 As Boolean
    Private ChgFlg9 As Boolean
    Private ChgFlgLast3 As Boolean
    Private ChgFlg3 As Boolean
    Private ChgFlgLast5 As Boolean
    Private ChgFlg5 As Boolean

    ''' <summary>
    ''' Turns input port values into one-shot change flags and lets RtsRunToCompletion act on them.
    ''' A flag is set only on a rising edge since the previous call. Each completion call takes at
    ''' most one transition and there are ten flags, so it is called ten times. OperatedStates stops
    ''' a state touched in this pass from leaving again by change event. The port loop then re-runs
    ''' single triggers, and all flags end False.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim RetVal As Boolean = False
        Dim ExpressionValueLocal6 As Boolean
        Dim ExpressionValueLocal1 As Boolean
        Dim ExpressionValueLocal7 As Boolean
        Dim ExpressionValueLocal4 As Boolean
        Dim ExpressionValueLocal8 As Boolean
        Dim ExpressionValueLocal2 As Boolean
        Dim ExpressionValueLocal10 As Boolean
        Dim ExpressionValueLocal9 As Boolean
        Dim ExpressionValueLocal3 As Boolean
        Dim ExpressionValueLocal5 As Boolean
        ' Example: if T10in read False at the previous call and reads True now, ChgFlg1 and
        ' ChgFlg6 become True. If it still reads True on the next call, both are False.
        ExpressionValueLocal6 = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue())
        ChgFlg6 = EvalTrigger(ExpressionValueLocal6, ChgFlgLast6)
        ExpressionValueLocal1 = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue())
        ChgFlg1 = EvalTrigger(ExpressionValueLocal1, ChgFlgLast1)
        ExpressionValueLocal7 = CBool(T45in_Reset_Severe_Error.GetLatchedValue())
        ChgFlg7 = EvalTrigger(ExpressionValueLocal7, ChgFlgLast7)
        ExpressionValueLocal4 = CBool(T22in_Content_Telegram_Error.GetLatchedValue())
        ChgFlg4 = EvalTrigger(ExpressionValueLocal4, ChgFlgLast4)
        ExpressionValueLocal8 = CBool(T45in_Reset_Severe_Error.GetLatchedValue())
        ChgFlg8 = EvalTrigger(ExpressionValueLocal8, ChgFlgLast8)
        ExpressionValueLocal2 = CBool(T20in_Protocol_Error.GetLatchedValue())
        ChgFlg2 = EvalTrigger(ExpressionValueLocal2, ChgFlgLast2)
        ExpressionValueLocal10 = CBool(T5in_SCP_Connection_Established.GetLatchedValue())
        ChgFlg10 = EvalTrigger(ExpressionValueLocal10, ChgFlgLast10)
        ExpressionValueLocal9 = CBool(T5in_SCP_Connection_Established.GetLatchedValue())
        ChgFlg9 = EvalTrigger(ExpressionValueLocal9, ChgFlgLast9)
        ExpressionValueLocal3 = CBool(T21in_Formal_Telegram_Error.GetLatchedValue())
        ChgFlg3 = EvalTrigger(ExpressionValueLocal3, ChgFlgLast3)
        ExpressionValueLocal5 = CBool(T25in_Sec_Status_Report_Complete.GetLatchedValue())
        ChgFlg5 = EvalTrigger(ExpressionValueLocal5, ChgFlgLast5)
        ' Cleared before the pass so that states recorded by message handlers since the last pass
        ' do not block change transitions.
        OperatedStates = ""
        ' Example: in IMPERMISSIBLE_NO_SCP with T45in rising, the first call moves to
        ' REQUESTED_NO_SCP and records both identifiers. If T5in also rose, the later calls still
        ' do not leave REQUESTED_NO_SCP, because its identifier is in OperatedStates, so these ten
        ' calls do not act on that edge.
        RtsRunToCompletion(RetVal, True)
        RtsRunToCompletion(RetVal, True)
        RtsRunToCompletion(RetVal, True)
        RtsRunToCompletion(RetVal, True)
        RtsRunToCompletion(RetVal, True)
        RtsRunToCompletion(RetVal, True)
        RtsRunToCompletion(RetVal, True)
        RtsRunToCompletion(RetVal, True)
        RtsRunToCompletion(RetVal, True)
        RtsRunToCompletion(RetVal, True)
        ' Stored after the pass so the next call sees only new rising edges.
        ChgFlgLast6 = ExpressionValueLocal6
        ChgFlgLast1 = ExpressionValueLocal1
        ChgFlgLast7 = ExpressionValueLocal7
        ChgFlgLast4 = ExpressionValueLocal4
        ChgFlgLast8 = ExpressionValueLocal8
        ChgFlgLast2 = ExpressionValueLocal2
        ChgFlgLast10 = ExpressionValueLocal10
        ChgFlgLast9 = ExpressionValueLocal9
        ChgFlgLast3 = ExpressionValueLocal3
        ChgFlgLast5 = ExpressionValueLocal5
        ' Repeats while DecrementInPorts reports that the Decrement of any input port returned
        ' True. Each trigger input is read once with the ports masked (Expected) and once unmasked
        ' (Latched). A trigger is re-run alone when its flag from this call is still set, its
        ' unmasked value is True and its masked value is False.
        Do While DecrementInPorts
            MaskInPorts(True)
            Dim ExpectedValue6 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue())
            Dim ExpectedValue1 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue())
            Dim ExpectedValue7 As Boolean = CBool(T45in_Reset_Severe_Error.GetLatchedValue())
            Dim ExpectedValue4 As Boolean = CBool(T22in_Content_Telegram_Error.GetLatchedValue())
            Dim ExpectedValue8 As Boolean = CBool(T45in_Reset_Severe_Error.GetLatchedValue())
            Dim ExpectedValue2 As Boolean = CBool(T20in_Protocol_Error.GetLatchedValue())
            Dim ExpectedValue10 As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue())
            Dim ExpectedValue9 As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue())
            Dim ExpectedValue3 As Boolean = CBool(T21in_Formal_Telegram_Error.GetLatchedValue())
            Dim ExpectedValue5 As Boolean = CBool(T25in_Sec_Status_Report_Complete.GetLatchedValue())
            MaskInPorts(False)
            Dim LatchedValue6 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue())
            Dim LatchedValue1 As Boolean = CBool(T10in_SCP_Connection_Terminated.GetLatchedValue())
            Dim LatchedValue7 As Boolean = CBool(T45in_Reset_Severe_Error.GetLatchedValue())
            Dim LatchedValue4 As Boolean = CBool(T22in_Content_Telegram_Error.GetLatchedValue())
            Dim LatchedValue8 As Boolean = CBool(T45in_Reset_Severe_Error.GetLatchedValue())
            Dim LatchedValue2 As Boolean = CBool(T20in_Protocol_Error.GetLatchedValue())
            Dim LatchedValue10 As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue())
            Dim LatchedValue9 As Boolean = CBool(T5in_SCP_Connection_Established.GetLatchedValue())
            Dim LatchedValue3 As Boolean = CBool(T21in_Formal_Telegram_Error.GetLatchedValue())
            Dim LatchedValue5 As Boolean = CBool(T25in_Sec_Status_Report_Complete.GetLatchedValue())
            ' Snapshot of the flags, taken before any block below rewrites them, so a block that
            ' clears the other flags does not hide their checks later in the same iteration.
            Dim ActualValue6 As Boolean = ChgFlg6
            Dim ActualValue1 As Boolean = ChgFlg1
            Dim ActualValue7 As Boolean = ChgFlg7
            Dim ActualValue4 As Boolean = ChgFlg4
            Dim ActualValue8 As Boolean = ChgFlg8
            Dim ActualValue2 As Boolean = ChgFlg2
            Dim ActualValue10 As Boolean = ChgFlg10
            Dim ActualValue9 As Boolean = ChgFlg9
            Dim ActualValue3 As Boolean = ChgFlg3
            Dim ActualValue5 As Boolean = ChgFlg5
            ' Re-runs one trigger in isolation. All other flags are cleared so only this trigger's
            ' SenseTrigger can pass, and OperatedStates is cleared so its source state may fire
            ' even if it was touched earlier in this call.
            If ActualValue6 And LatchedValue6 And Not ExpectedValue6 Then
                ChgFlg6 = True
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg2 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                OperatedStates = ""
                RtsRunToCompletion(RetVal, True)
            End If
            If ActualValue1 And LatchedValue1 And Not ExpectedValue1 Then
                ChgFlg6 = False
                ChgFlg1 = True
                ChgFlg7 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg2 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                OperatedStates = ""
                RtsRunToCompletion(RetVal, True)
            End If
            If ActualValue7 And LatchedValue7 And Not ExpectedValue7 Then
                ChgFlg6 = False
                ChgFlg1 = False
                ChgFlg7 = True
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg2 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                OperatedStates = ""
                RtsRunToCompletion(RetVal, True)
            End If
            If ActualValue4 And LatchedValue4 And Not ExpectedValue4 Then
                ChgFlg6 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg4 = True
                ChgFlg8 = False
                ChgFlg2 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                OperatedStates = ""
                RtsRunToCompletion(RetVal, True)
            End If
            If ActualValue8 And LatchedValue8 And Not ExpectedValue8 Then
                ChgFlg6 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg4 = False
                ChgFlg8 = True
                ChgFlg2 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                OperatedStates = ""
                RtsRunToCompletion(RetVal, True)
            End If
            If ActualValue2 And LatchedValue2 And Not ExpectedValue2 Then
                ChgFlg6 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg2 = True
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                OperatedStates = ""
                RtsRunToCompletion(RetVal, True)
            End If
            If ActualValue10 And LatchedValue10 And Not ExpectedValue10 Then
                ChgFlg6 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg2 = False
                ChgFlg10 = True
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = False
                OperatedStates = ""
                RtsRunToCompletion(RetVal, True)
            End If
            If ActualValue9 And LatchedValue9 And Not ExpectedValue9 Then
                ChgFlg6 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg2 = False
                ChgFlg10 = False
                ChgFlg9 = True
                ChgFlg3 = False
                ChgFlg5 = False
                OperatedStates = ""
                RtsRunToCompletion(RetVal, True)
            End If
            If ActualValue3 And LatchedValue3 And Not ExpectedValue3 Then
                ChgFlg6 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg2 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg3 = True
                ChgFlg5 = False
                OperatedStates = ""
                RtsRunToCompletion(RetVal, True)
            End If
            If ActualValue5 And LatchedValue5 And Not ExpectedValue5 Then
                ChgFlg6 = False
                ChgFlg1 = False
                ChgFlg7 = False
                ChgFlg4 = False
                ChgFlg8 = False
                ChgFlg2 = False
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg3 = False
                ChgFlg5 = True
                OperatedStates = ""
                RtsRunToCompletion(RetVal, True)
            End If
        Loop
        ' Every flag is left False, so the next RunChangeEvents starts only from the edges it
        ' detects itself.
        ChgFlg6 = False
        ChgFlg1 = False
        ChgFlg7 = False
        ChgFlg4 = False
        ChgFlg8 = False
        ChgFlg2 = False
        ChgFlg10 = False
        ChgFlg9 = False
        ChgFlg3 = False
        ChgFlg5 = False
    End Sub

    ''' <summary>
    ''' Returns True only when change events are active, the source state ThisState has not been
    ''' entered or exited in this pass, and the trigger flag is set. Example: with ChgFlg10 True and
    ''' REQUESTED_NO_SCP entered earlier in the same pass, it returns False, because that identifier
    ''' followed by a pipe is already in OperatedStates.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        Dim Trig As Boolean = False
        If ChangeEventActive Then
            If Not OperatedStates.Contains(ThisState & "|") Then
                If ExprValue Then
                    Trig = True
                End If
            End If
        End If
        Return Trig
    End Function

    ''' <summary>
    ''' Rising-edge test: True only when ExprValue is True and LastExprValue is False. True after
    ''' True gives False, and so does any False ExprValue.
    ''' </summary>
    Public Function EvalTrigger(ExprValue As Boolean, LastExprValue As Boolean) As Boolean
        Dim Trig As Boolean = False
        If ExprValue And Not LastExprValue Then
            Trig = True
        End If
        Return Trig
    End Function

    ''' <summary>
    ''' VB's Or evaluates both operands, so every port's Decrement is called on each call. The
    ''' result is True if any of them returned True.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        DecrementInPorts = False
        DecrementInPorts = DecrementInPorts Or D2in_Con_tmax_PDI_Connection.Decrement
        DecrementInPorts = DecrementInPorts Or D3in_Con_PDI_Version.Decrement
        DecrementInPorts = DecrementInPorts Or D4in_Con_Checksum_Data.Decrement
        DecrementInPorts = DecrementInPorts Or T10in_SCP_Connection_Terminated.Decrement
        DecrementInPorts = DecrementInPorts Or T20in_Protocol_Error.Decrement
        DecrementInPorts = DecrementInPorts Or T21in_Formal_Telegram_Error.Decrement
        DecrementInPorts = DecrementInPorts Or T22in_Content_Telegram_Error.Decrement
        DecrementInPorts = DecrementInPorts Or T25in_Sec_Status_Report_Complete.Decrement
        DecrementInPorts = DecrementInPorts Or T45in_Reset_Severe_Error.Decrement
        DecrementInPorts = DecrementInPorts Or T5in_SCP_Connection_Established.Decrement
    End Function

    ''' <summary>
    ''' Applies the same mask setting to every input port; RunChangeEvents masks, reads the inputs,
    ''' and restores False before reading the latched values.
    ''' </summary>
    Public Sub MaskInPorts(What As Boolean)
        D2in_Con_tmax_PDI_Connection.Mask(What)
        D3in_Con_PDI_Version.Mask(What)
        D4in_Con_Checksum_Data.Mask(What)
        T10in_SCP_Connection_Terminated.Mask(What)
        T20in_Protocol_Error.Mask(What)
        T21in_Formal_Telegram_Error.Mask(What)
        T22in_Content_Telegram_Error.Mask(What)
        T25in_Sec_Status_Report_Complete.Mask(What)
        T45in_Reset_Severe_Error.Mask(What)
        T5in_SCP_Connection_Established.Mask(What)
    End Sub

    ''' <summary>
    ''' Per-instance queue whose DispatchOne maps numeric message ids to handlers: 5 is reset, 11
    ''' version check, 4 start initialisation, 13 status report completed, 8 prim status report
    ''' completed, and 6 initialisation completed. A message with any other id is passed over
    ''' without effect.
    ''' </summary>
    Protected Class S_SCI_Adj_PrimSMQueue
        Inherits SMQueue
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            ' Target is cast to this class, so the queue works only with instances of
            ' S_SCI_Adj_Prim; any other type makes CType throw InvalidCastException.
            Dim CurrentInstance As S_SCI_Adj_Prim = CType(Target, S_SCI_Adj_Prim)
            CurrentInstance.Sender = Msg.GetSender
            Select Case Msg.GetId
                Case 5
                    Dim m As Msg_Reset_PDI = CType(Msg, Msg_Reset_PDI)
                    CurrentInstance.RtsMsg_Reset_PDI(m.ReportedResetReason)
                Case 11
                    Dim m As Msg_PDI_Version_Check = CType(Msg, Msg_PDI_Version_Check)
                    CurrentInstance.RtsMsg_PDI_Version_Check(m.Result, m.ChecksumData,
                                        m.PDIVersion
                                            )
                Case 4
                    Dim m As Msg_Start_Initialisation = CType(Msg, Msg_Start_Initialisation)
                    CurrentInstance.RtsMsg_Start_Initialisation()
                Case 13
                    Dim m As Msg_Status_Report_Completed = CType(Msg, Msg_Status_Report_Completed)
                    CurrentInstance.RtsMsg_Status_Report_Completed()
                Case 8
                    Dim m As Prim_Status_Report_Completed = CType(Msg, Prim_Status_Report_Completed)
                    CurrentInstance.RtsPrim_Status_Report_Completed()
                Case 6
                    Dim m As Msg_Initialisation_Completed = CType(Msg, Msg_Initialisation_Completed)
                    CurrentInstance.RtsMsg_Initialisation_Completed()
            End Select
        End Sub
    End Class

    Public Class TypeConverter
        Inherits TypeConverterBase
    End Class

    ''' <summary>
    ''' Event port to the p2 side, carrying Establishing_PDI_Connection, PDI_Connection_Established,
    ''' PDI_Connection_Closed and Start_Prim_Status_Report from this machine.
    ''' </summary>
    Protected p2inout As OInputOutputPort(Of
                SCI_AdjS_Prim_Specific)
    ''' <summary>
    ''' Inputs prefixed with T are pulsed. RunChangeEvents reads them as Booleans, and only their
    ''' rising edges cause transitions.
    ''' </summary>
    Protected T5in_SCP_Connection_Established As OInputPort(Of
                EULYNX_Profile.Data_Types.PulsedIn)
    Protected T10in_SCP_Connection_Terminated As OInputPort(Of
                EULYNX_Profile.Data_Types.PulsedIn)
    Protected D3in_Con_PDI_Version As OInputPort(Of
                String)
    Protected D4in_Con_Checksum_Data As OInputPort(Of
                String)
    Protected D50out_PDI_Connection_State As OOutputPort(Of
                String)
    Protected T6out_Establish_SCP_Connection As OOutputPort(Of
                EULYNX_Profile.Data_Types.PulsedOut)
    Protected T20in_Protocol_Error As OInputPort(Of
                EULYNX_Profile.Data_Types.PulsedIn)
    Protected T21in_Formal_Telegram_Error As OInputPort(Of
                EULYNX_Profile.Data_Types.PulsedIn)
    Protected T22in_Content_Telegram_Error As OInputPort(Of
                EULYNX_Profile.Data_Types.PulsedIn)
    ''' <summary>
    ''' Connection time limit, passed as latched to RtsStartTimer each time ESTABLISHING is entered.
    ''' </summary>
    Protected D2in_Con_tmax_PDI_Connection As OInputPort(Of
                Integer)
    Protected T45in_Reset_Severe_Error As OInputPort(Of
                EULYNX_Profile.Data_Types.PulsedIn)
    ''' <summary>
    ''' Event port to the P1 side, used for the version-check, initialisation-request, close and
    ''' status-report-completed commands.
    ''' </summary>
    Protected P1inout As OInputOutputPort(Of
                PDI_GEN_ADJ)
    ''' <summary>
    ''' Text of the latest close reason. It is written before the state change and is not cleared
    ''' when a connection is established again.
    ''' </summary>
    Protected d60out_PDI_Close_Reason As OOutputPort(Of
                String)
    Protected T27out_Check_Sec_Status As OOutputPort(Of
                EULYNX_Profile.Data_Types.PulsedOut)
    Protected T25in_Sec_Status_Report_Complete As OInputPort(Of
                EULYNX_Profile.Data_Types.PulsedIn)

    ''' <summary>
    ''' Receives the identifier and path-style name of each state entered through an RtsEnter_*
    ''' method.
    ''' </summary>
    Private WithEvents SimCore As OSimDeviceCore

    Private Mem_PDI_Version_Check_Result As System.String
    Private Mem_PDI_Version_ChecksumData As System.String

    ''' <summary>
    ''' Run once by the initial transition out of NotIn: it sets the stored version-check result to
    ''' "unknown" and keeps the checksum input's latched value at that moment.
    ''' </summary>
    Public Sub cOp1_init()
        Mem_PDI_Version_Check_Result = "unknown"
        Mem_PDI_Version_ChecksumData = D4in_Con_Checksum_Data.GetLatchedValue()
    End Sub

    ''' <summary>
    ''' One queue per instance; GetQueue returns it and SMQueueStep drains it on every step.
    ''' </summary>
    Private TheQueue As S_SCI_Adj_PrimSMQueue = New S_SCI_Adj_PrimSMQueue

    Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
        Return TheQueue
    End Function

End Class
