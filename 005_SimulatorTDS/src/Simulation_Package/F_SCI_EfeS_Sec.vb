' Simulates a connection state machine for a PDI link, driven by queued command messages and by
' pulse inputs that report SCP connection changes and telegram errors. Each step enters through
' SMQueueStep. The first call runs the initial transition, then queued messages reach the public
' Rts* handlers through the nested queue class, SMStep sets the time-to-live, and RunChangeEvents
' turns rising edges on the pulse ports into change flags that RtsRunToCompletion consumes. State
' is kept at three levels (top level, inside ACTIVE, inside ESTABLISHING). The RtsEnter_* and
' RtsExit_* methods keep those fields, the runtime notifications, SimCore and the d50out state
' output in step, and OperatedStates stops a state touched in the current round from reacting
' again to the same flags. SMGInitialize must run first because it creates the RtsBusy semaphore
' that every handler locks.
Option Strict Off
Option Explicit On

Imports SySimFWK
Imports SMSupport
Imports SimSupport.SMServices
Imports SimSupport.SimData
Imports System.ComponentModel
Imports System.Drawing.Design
Imports EULYNX_Profile
Imports EULYNX_Profile.Data_Types
Imports VBSimLibs
Imports System.Threading

Namespace Simulation_Package
''' <summary>
''' Implements SMQueued so the framework can reach its queue through GetQueue. Every public Rts*
''' event handler locks RtsBusy and runs transitions to completion before unlocking.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> Public Class F_SCI_EfeS_Sec
	Implements SMSupport.SMQueued

	''' <summary>
	''' Top-level state. It holds NotIn_F_SCI_EfeS_Sec from SMGInitialize until the first completion
	''' pass moves it to NOT_READY_FOR_PDI_NO_SCP. RtsExit_* never changes it, so between an exit
	''' and the following RtsEnter_* it still names the state being left.
	''' </summary>
	Private RtsCurrent_F_SCI_EfeS_Sec As RtsF_SCI_EfeS_Sec_States
	''' <summary>
	''' Region inside ACTIVE. It is meaningful only while the top level is ACTIVE, and it is reset
	''' to NotIn_ACTIVE whenever ACTIVE is exited.
	''' </summary>
	Private RtsCurrent_ACTIVE As RtsF_SCI_EfeS_SecACTIVE_States
	''' <summary>
	''' Region inside ESTABLISHING. It is reset to NotIn_ESTABLISHING when ESTABLISHING is exited,
	''' so it reads NotIn once ESTABLISHED has been entered.
	''' </summary>
	Private RtsCurrent_ESTABLISHING As RtsF_SCI_EfeS_SecESTABLISHING_States
	''' <summary>
	''' Created in SMGInitialize. It is locked around the state reset there and around every public
	''' event handler.
	''' </summary>
	Private RtsBusy As RtsSemaphore
	''' <summary>
	''' Each ChgFlgN holds one pulse input's rising edge for the current step, and ChgFlgLastN holds
	''' that input's level from the previous step. Flags 1, 5, 7 and 9 all come from
	''' T10in_SCP_Connection_Terminated and are tested in ACTIVE, NOT_READY_FOR_PDI, READY_FOR_PDI
	''' and SUSPENDED. Flags 6 and 8 come from T5in_SCP_Connection_Established, flag 2 from T20,
	''' flag 3 from T21 and flag 4 from T22.
	''' </summary>
	Private ChgFlgLast2 As Boolean
	Private ChgFlg2 As Boolean
	Private ChgFlgLast4 As Boolean
	Private ChgFlg4 As Boolean
	Private ChgFlgLast7 As Boolean
	Private ChgFlg7 As Boolean
	Private ChgFlgLast1 As Boolean
	Private ChgFlg1 As Boolean
	Private ChgFlgLast3 As Boolean
	Private ChgFlg3 As Boolean
	Private ChgFlgLast8 As Boolean
	Private ChgFlg8 As Boolean
	Private ChgFlgLast5 As Boolean
	Private ChgFlg5 As Boolean
	Private ChgFlgLast6 As Boolean
	Private ChgFlg6 As Boolean
	Private ChgFlgLast9 As Boolean
	Private ChgFlg9 As Boolean
	Private Const TickDivider As Single = 0.05
	''' <summary>
	''' Time passed to the latest SMStep; SMGInitialize clears it.
	''' </summary>
	Private CurrentTime As SMSupport.Time
	''' <summary>
	''' Pipe-terminated list of ids of states entered or exited since it was last cleared; for
	''' example, two ids give "id1|id2|". RunChangeEvents clears it before each round, and
	''' SenseTrigger refuses any state whose id is listed. A state reached during a round therefore
	''' cannot fire a second change transition in that round.
	''' </summary>
	Private OperatedStates As String = ""
	''' <summary>
	''' False until the first SMQueueStep has run the start-up completion loop.
	''' </summary>
	Private SMStarted As Boolean
	''' <summary>
	''' Sender of the message being dispatched, set by DispatchOne before it calls a handler.
	''' </summary>
	Protected Sender As Object
	''' <summary>
	''' Queue returned by GetQueue and drained at the start of each SMQueueStep.
	''' </summary>
	Private TheQueue As F_SCI_EfeS_SecSMQueue = New F_SCI_EfeS_SecSMQueue

	''' <summary>
	''' Its EnterState is called on every state entry with the state's id and its path name, such as
	''' ACTIVE::ESTABLISHING.
	''' </summary>
	Private WithEvents SimCore As SySimFWK.OSimDeviceCore

	'************************************************************************
	'Output port  : p2inout
	Protected p2inout As SySimFWK.OInputOutputPort(Of EST_SCI_GEN)
	'************************************************************************
	'Input port  : D3in_Con_PDI_Version
	Protected D3in_Con_PDI_Version As SySimFWK.OInputPort(Of String)
	'************************************************************************
	'Input port  : D4in_Con_Checksum_Data
	Protected D4in_Con_Checksum_Data As SySimFWK.OInputPort(Of String)
	'************************************************************************
	'Input port  : T20in_Protocol_Error
	Protected T20in_Protocol_Error As SySimFWK.OInputPort(Of PulsedIn)
	'************************************************************************
	'Input port  : T21in_Formal_Telegram_Error
	Protected T21in_Formal_Telegram_Error As SySimFWK.OInputPort(Of PulsedIn)
	'************************************************************************
	'Input port  : T22in_Content_Telegram_Error
	Protected T22in_Content_Telegram_Error As SySimFWK.OInputPort(Of PulsedIn)
	'************************************************************************
	'Output port  : d50out_PDI_Connection_State
	Protected d50out_PDI_Connection_State As SySimFWK.OOutputPort(Of String)
	'************************************************************************
	'Input port  : T5in_SCP_Connection_Established
	Protected T5in_SCP_Connection_Established As SySimFWK.OInputPort(Of PulsedIn)
	'************************************************************************
	'Input port  : T10in_SCP_Connection_Terminated
	Protected T10in_SCP_Connection_Terminated As SySimFWK.OInputPort(Of PulsedIn)
	'************************************************************************
	'Output port  : T12out_Terminate_SCP_Connection
	Protected T12out_Terminate_SCP_Connection As SySimFWK.OOutputPort(Of PulsedOut)
	''' <summary>
	''' Version compared with D3in_Con_PDI_Version when ESTABLISHING is entered. The initial
	''' transition stores the latched port value here, and a PDI_Version_Check handled in
	''' READY_FOR_PDI overwrites it with the requested version.
	''' </summary>
	Dim Mem_PDI_Version As String
	'************************************************************************
	'Output port  : P1inout
	Protected P1inout As SySimFWK.OInputOutputPort(Of SCI_GEN)
	'************************************************************************
	'Output port  : p3inout
	Protected p3inout As SySimFWK.OInputOutputPort(Of F_SCI_Specific)
	'************************************************************************
	'Output port  : d60out_PDI_Close_Reason
	Protected d60out_PDI_Close_Reason As SySimFWK.OOutputPort(Of String)

	''' <summary>
	''' Run only by the initial transition; captures the D3in version latched at that moment.
	''' </summary>
	Public Sub cOp1_init()
		Mem_PDI_Version = D3in_Con_PDI_Version.GetLatchedValue
	End Sub

	''' <summary>
	''' Tries the current state's transitions in a fixed order, takes at most one, and sets RetValue
	''' to True if it did. Change transitions fire only when ChangeEventsActive is True, so callers
	''' that loop with False can take only the triggerless initial transition. In ACTIVE the flags
	''' are tested in the order 1, 2, 3, 4. If an SCP termination and a protocol error rise in the
	''' same step, the termination wins, no Msg_Reset_PDI is sent, and in the next pass the state is
	''' no longer ACTIVE.
	''' </summary>
	Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
		Dim RtsMessage As String = vbNullString

		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then
			' RtsMessage carries ACTIVE's id, so all four ACTIVE checks are blocked once ACTIVE
			' has been entered or exited in the current round.
			RtsMessage = "a18ccae4-b6fc-454c-b859-0d51f9c1995b"
			' SCP termination while ACTIVE reports the close on p2inout and drops to
			' READY_FOR_PDI_NO_SCP without sending a reset on P1inout.
			If SenseTrigger(ChgFlg1, ChangeEventsActive, RtsMessage) Then
				RtsExit_ACTIVE()
				' The exit runs before the transition notice and the entry after it, so the
				' runtime sees exit notices, then the transition, then its actions, then the
				' entry, in that order.
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "fbcd480d-e03e-49f2-a240-67940ffebbbc", 0, SimSupport.SimPrimitives.NullString)
				' Sent after ACTIVE's exit and before the new entry, so d50out still shows the old
				' sub-state's name when p2inout hears of the close.
				p2inout.SendEvent(New PDI_Connection_Closed)
				RtsEnter_READY_FOR_PDI_NO_SCP()
				RetValue = True
				Exit Sub
			End If
		End If
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then
			RtsMessage = "a18ccae4-b6fc-454c-b859-0d51f9c1995b"
			' A protocol error on T20 resets the PDI on P1inout with ProtocolError, reports the
			' close on p2inout and d60out, and returns to READY_FOR_PDI.
			If SenseTrigger(ChgFlg2, ChangeEventsActive, RtsMessage) Then
				RtsExit_ACTIVE()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "a19069bc-a83a-4b6a-8182-9c45e42e169f", 0, SimSupport.SimPrimitives.NullString)
				P1inout.SendEvent(New Msg_Reset_PDI(ResetReason.ProtocolError))
				p2inout.SendEvent(New PDI_Connection_Closed)
				' d60out keeps the last close reason; no transition in this class clears it.
				d60out_PDI_Close_Reason.SetValue("EfeS Protocol Error")
				RtsEnter_READY_FOR_PDI()
				RetValue = True
				Exit Sub
			End If
		End If
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then
			RtsMessage = "a18ccae4-b6fc-454c-b859-0d51f9c1995b"
			' The same as the protocol-error case, but for T21 with FormalTelegramError and its
			' own close text.
			If SenseTrigger(ChgFlg3, ChangeEventsActive, RtsMessage) Then
				RtsExit_ACTIVE()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "625f267b-e1d5-4baf-bd34-bd7cd77ecbe3", 0, SimSupport.SimPrimitives.NullString)
				P1inout.SendEvent(New Msg_Reset_PDI(ResetReason.FormalTelegramError))
				p2inout.SendEvent(New PDI_Connection_Closed)
				d60out_PDI_Close_Reason.SetValue("EfeS Formal Telegram Error")
				RtsEnter_READY_FOR_PDI()
				RetValue = True
				Exit Sub
			End If
		End If
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then
			RtsMessage = "a18ccae4-b6fc-454c-b859-0d51f9c1995b"
			' The same as the protocol-error case, but for T22 with ContentTelegramError and its
			' own close text.
			If SenseTrigger(ChgFlg4, ChangeEventsActive, RtsMessage) Then
				RtsExit_ACTIVE()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "990ea904-c48b-4217-89d9-0f2111b007ce", 0, SimSupport.SimPrimitives.NullString)
				P1inout.SendEvent(New Msg_Reset_PDI(ResetReason.ContentTelegramError))
				p2inout.SendEvent(New PDI_Connection_Closed)
				d60out_PDI_Close_Reason.SetValue("EfeS Content Telegram Error")
				RtsEnter_READY_FOR_PDI()
				RetValue = True
				Exit Sub
			End If
		End If
		' The initial transition is taken with no trigger, even when ChangeEventsActive is False.
		' Whichever completion loop runs first therefore moves the machine out of NotIn:
		' SMQueueStep's start-up loop or a public handler's loop. The enter and exit notices for
		' the starting point are sent back to back.
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NotIn_F_SCI_EfeS_Sec Then
			RtsMessage = "34a063bd-6cc8-4705-b822-38a697b5a9ca"
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsEnterState, "34a063bd-6cc8-4705-b822-38a697b5a9ca", 0, SimSupport.SimPrimitives.NullString)
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsExitState, "34a063bd-6cc8-4705-b822-38a697b5a9ca", 0, SimSupport.SimPrimitives.NullString)
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "a5e3e1b2-c614-49e0-9bc0-9033a15463c2", 0, SimSupport.SimPrimitives.NullString)
			' Latches the configured version before the first real state is entered.
			cOp1_init()
			RtsEnter_NOT_READY_FOR_PDI_NO_SCP()
			RetValue = True
			Exit Sub
		End If
		' In NOT_READY_FOR_PDI, an SCP termination (flag 5) moves to the NO_SCP variant.
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI Then
			RtsMessage = "d0ac6499-0795-4a81-aac7-695f2bd8671e"
			If SenseTrigger(ChgFlg5, ChangeEventsActive, RtsMessage) Then
				RtsExit_NOT_READY_FOR_PDI()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "817c5620-a5d8-460c-97ab-101c24fc435b", 0, SimSupport.SimPrimitives.NullString)
				RtsEnter_NOT_READY_FOR_PDI_NO_SCP()
				RetValue = True
				Exit Sub
			End If
		End If
		' In NOT_READY_FOR_PDI_NO_SCP, an SCP establishment (flag 6) moves to NOT_READY_FOR_PDI.
		' Example: if T5 and T10 both rise in one step here, the first pass moves to
		' NOT_READY_FOR_PDI. The second pass cannot apply flag 5 because that state's id is
		' already in OperatedStates, so the machine stays in NOT_READY_FOR_PDI.
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI_NO_SCP Then
			RtsMessage = "ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c"
			If SenseTrigger(ChgFlg6, ChangeEventsActive, RtsMessage) Then
				RtsExit_NOT_READY_FOR_PDI_NO_SCP()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "f53c04ae-b35b-458f-aa29-87925359fa5e", 0, SimSupport.SimPrimitives.NullString)
				RtsEnter_NOT_READY_FOR_PDI()
				RetValue = True
				Exit Sub
			End If
		End If
		' In READY_FOR_PDI, an SCP termination (flag 7) moves to READY_FOR_PDI_NO_SCP.
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI Then
			RtsMessage = "7d9586c7-d170-4d6e-8126-65f5bc706506"
			If SenseTrigger(ChgFlg7, ChangeEventsActive, RtsMessage) Then
				RtsExit_READY_FOR_PDI()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "23573bf1-1c2c-4004-bff3-0db1b4cb9224", 0, SimSupport.SimPrimitives.NullString)
				RtsEnter_READY_FOR_PDI_NO_SCP()
				RetValue = True
				Exit Sub
			End If
		End If
		' In READY_FOR_PDI_NO_SCP, an SCP establishment (flag 8) moves back to READY_FOR_PDI.
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI_NO_SCP Then
			RtsMessage = "c6891d21-0341-46db-8fcf-8542ec06d9a6"
			If SenseTrigger(ChgFlg8, ChangeEventsActive, RtsMessage) Then
				RtsExit_READY_FOR_PDI_NO_SCP()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "63e37261-abaa-42c5-8ffc-418a82c41c65", 0, SimSupport.SimPrimitives.NullString)
				RtsEnter_READY_FOR_PDI()
				RetValue = True
				Exit Sub
			End If
		End If
		' In SUSPENDED, an SCP termination (flag 9) moves to NOT_READY_FOR_PDI_NO_SCP, not to a
		' READY state.
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_SUSPENDED Then
			RtsMessage = "19e3cba6-a28d-4995-a341-c70f948e1f3a"
			If SenseTrigger(ChgFlg9, ChangeEventsActive, RtsMessage) Then
				RtsExit_SUSPENDED()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "289b51e2-ea2c-47f4-82e4-c0efe1a3b8fe", 0, SimSupport.SimPrimitives.NullString)
				RtsEnter_NOT_READY_FOR_PDI_NO_SCP()
				RetValue = True
				Exit Sub
			End If
		End If
		' No transition applies, which ends the callers' completion loops.
		RetValue = False
	End Sub

	''' <summary>
	''' Registers this instance with the simulation runtime and passes it the three attribute
	''' callbacks. It then creates RtsBusy and, while holding it, puts all three state levels at
	''' NotIn. No state is entered here; the initial transition waits for the first completion loop.
	''' </summary>
	Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
		SimSupport.SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
		SimSupport.SimPrimitives.SimInitialize()
		CurrentTime = Nothing
		' Uses the same class id that RtsGetAttributeValue reports for $ClassID, and the model id
		' set above is the one reported for $Model.
		SimSupport.SimPrimitives.RtsNotifySynchronous(Me, SimSupport.SimPrimitives.NotifyEnum.RtsInitialization, "f08f6060-1bb8-4cc2-86f2-92124ca69497", 0, SimSupport.SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
		SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NotIn_F_SCI_EfeS_Sec
		RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_NotIn_ACTIVE
		RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_NotIn_ESTABLISHING
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub

	''' <summary>
	''' Only unregisters from the runtime; the state fields keep their values.
	''' </summary>
	Public Sub SMGTerminate()
		SimSupport.SimPrimitives.RtsUnregister(Me)
	End Sub

	''' <summary>
	''' Unlike the other top-level entries, ACTIVE's entry writes nothing to d50out. The
	''' ESTABLISHING inner state entered after it does.
	''' </summary>
	Private Sub RtsEnter_ACTIVE()
		' The check on the pipe-terminated form adds each id at most once per round.
		If Not OperatedStates.Contains("a18ccae4-b6fc-454c-b859-0d51f9c1995b|") Then
			OperatedStates &= "a18ccae4-b6fc-454c-b859-0d51f9c1995b|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsEnterState, "a18ccae4-b6fc-454c-b859-0d51f9c1995b", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("a18ccae4-b6fc-454c-b859-0d51f9c1995b", "ACTIVE")
		RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE
	End Sub

	Private Sub RtsEnter_NOT_READY_FOR_PDI()
		If Not OperatedStates.Contains("d0ac6499-0795-4a81-aac7-695f2bd8671e|") Then
			OperatedStates &= "d0ac6499-0795-4a81-aac7-695f2bd8671e|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsEnterState, "d0ac6499-0795-4a81-aac7-695f2bd8671e", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("d0ac6499-0795-4a81-aac7-695f2bd8671e", "NOT_READY_FOR_PDI")
		RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI
		' Every top-level entry except ACTIVE publishes its state name here, so d50out follows the
		' current state.
		d50out_PDI_Connection_State.SetValue("NOT_READY_FOR_PDI")
	End Sub

	Private Sub RtsEnter_NOT_READY_FOR_PDI_NO_SCP()
		If Not OperatedStates.Contains("ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c|") Then
			OperatedStates &= "ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsEnterState, "ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c", "NOT_READY_FOR_PDI_NO_SCP")
		RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI_NO_SCP
		d50out_PDI_Connection_State.SetValue("NOT_READY_FOR_PDI_NO_SCP")
	End Sub

	Private Sub RtsEnter_READY_FOR_PDI()
		If Not OperatedStates.Contains("7d9586c7-d170-4d6e-8126-65f5bc706506|") Then
			OperatedStates &= "7d9586c7-d170-4d6e-8126-65f5bc706506|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsEnterState, "7d9586c7-d170-4d6e-8126-65f5bc706506", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("7d9586c7-d170-4d6e-8126-65f5bc706506", "READY_FOR_PDI")
		RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI
		d50out_PDI_Connection_State.SetValue("READY_FOR_PDI")
	End Sub

	Private Sub RtsEnter_READY_FOR_PDI_NO_SCP()
		If Not OperatedStates.Contains("c6891d21-0341-46db-8fcf-8542ec06d9a6|") Then
			OperatedStates &= "c6891d21-0341-46db-8fcf-8542ec06d9a6|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsEnterState, "c6891d21-0341-46db-8fcf-8542ec06d9a6", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("c6891d21-0341-46db-8fcf-8542ec06d9a6", "READY_FOR_PDI_NO_SCP")
		RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI_NO_SCP
		d50out_PDI_Connection_State.SetValue("READY_FOR_PDI_NO_SCP")
	End Sub

	''' <summary>
	''' Every entry into SUSPENDED also reports PDI_Released_For_Maintenance on p2inout. This
	''' applies whether the entry comes from Release_PDI_for_Maintenance,
	''' NotReady_For_PDI_Connection or PDI_Version_Check.
	''' </summary>
	Private Sub RtsEnter_SUSPENDED()
		If Not OperatedStates.Contains("19e3cba6-a28d-4995-a341-c70f948e1f3a|") Then
			OperatedStates &= "19e3cba6-a28d-4995-a341-c70f948e1f3a|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsEnterState, "19e3cba6-a28d-4995-a341-c70f948e1f3a", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("19e3cba6-a28d-4995-a341-c70f948e1f3a", "SUSPENDED")
		RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_SUSPENDED
		d50out_PDI_Connection_State.SetValue("SUSPENDED")
		p2inout.SendEvent(New PDI_Released_For_Maintenance)
	End Sub

	''' <summary>
	''' Sets only the ACTIVE-level field; RtsDefault_ESTABLISHING then chooses the inner state.
	''' </summary>
	Private Sub RtsEnter_ESTABLISHING()
		If Not OperatedStates.Contains("934edf42-0231-4aa8-8619-acc8e372638d|") Then
			OperatedStates &= "934edf42-0231-4aa8-8619-acc8e372638d|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsEnterState, "934edf42-0231-4aa8-8619-acc8e372638d", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("934edf42-0231-4aa8-8619-acc8e372638d", "ACTIVE::ESTABLISHING")
		RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING
	End Sub

	''' <summary>
	''' Entered only from SENDING_STATUS on Status_Report_Completed. It reports ESTABLISHED on
	''' d50out and PDI_Connection_Established on p2inout.
	''' </summary>
	Private Sub RtsEnter_ESTABLISHED()
		If Not OperatedStates.Contains("31dca9ac-8214-4192-aae9-ca4acdd441ba|") Then
			OperatedStates &= "31dca9ac-8214-4192-aae9-ca4acdd441ba|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsEnterState, "31dca9ac-8214-4192-aae9-ca4acdd441ba", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("31dca9ac-8214-4192-aae9-ca4acdd441ba", "ACTIVE::ESTABLISHED")
		RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHED
		d50out_PDI_Connection_State.SetValue("ESTABLISHED")
		p2inout.SendEvent(New PDI_Connection_Established)
	End Sub

	''' <summary>
	''' Entered after a matching version check; only Initialisation_Request moves on from here, to
	''' SENDING_STATUS.
	''' </summary>
	Private Sub RtsEnter_READY_FOR_INITIALISATION()
		If Not OperatedStates.Contains("06869a26-5c83-4188-9e40-7a9bfc6b1837|") Then
			OperatedStates &= "06869a26-5c83-4188-9e40-7a9bfc6b1837|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsEnterState, "06869a26-5c83-4188-9e40-7a9bfc6b1837", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("06869a26-5c83-4188-9e40-7a9bfc6b1837", "ACTIVE::ESTABLISHING::READY_FOR_INITIALISATION")
		RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_READY_FOR_INITIALISATION
		d50out_PDI_Connection_State.SetValue("READY_FOR_INITIALISATION")
	End Sub

	''' <summary>
	''' Entering this state asks p3inout to start the status report; Status_Report_Completed then
	''' completes establishment.
	''' </summary>
	Private Sub RtsEnter_SENDING_STATUS()
		If Not OperatedStates.Contains("201ad4bd-4e5f-4ede-8224-164d12195079|") Then
			OperatedStates &= "201ad4bd-4e5f-4ede-8224-164d12195079|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsEnterState, "201ad4bd-4e5f-4ede-8224-164d12195079", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("201ad4bd-4e5f-4ede-8224-164d12195079", "ACTIVE::ESTABLISHING::SENDING_STATUS")
		RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_SENDING_STATUS
		d50out_PDI_Connection_State.SetValue("SENDING_STATUS")
		p3inout.SendEvent(New Start_Status_Report)
	End Sub

	''' <summary>
	''' Initialisation_Request and Status_Report_Completed are ignored here. Only transitions that
	''' leave ACTIVE get out of this state: Close_PDI, Release_PDI_for_Maintenance,
	''' NotReady_For_PDI_Connection, or flags 1 to 4.
	''' </summary>
	Private Sub RtsEnter_VERSION_UNEQUAL()
		If Not OperatedStates.Contains("09581792-b5ef-4212-a501-ba79efd84fb2|") Then
			OperatedStates &= "09581792-b5ef-4212-a501-ba79efd84fb2|"
		End If
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsEnterState, "09581792-b5ef-4212-a501-ba79efd84fb2", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("09581792-b5ef-4212-a501-ba79efd84fb2", "ACTIVE::ESTABLISHING::VERSION_UNEQUAL")
		RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_VERSION_UNEQUAL
		d50out_PDI_Connection_State.SetValue("VERSION_UNEQUAL")
	End Sub

	''' <summary>
	''' Does nothing unless ACTIVE is current. ACTIVE's exit notice goes out before its sub-states
	''' are exited, which is outer first. The top-level field is left for the next entry to
	''' overwrite.
	''' </summary>
	Private Sub RtsExit_ACTIVE()
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsExitState, "a18ccae4-b6fc-454c-b859-0d51f9c1995b", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_ACTIVE()
		End If
	End Sub

	Private Sub RtsExit_NOT_READY_FOR_PDI()
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsExitState, "d0ac6499-0795-4a81-aac7-695f2bd8671e", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_NOT_READY_FOR_PDI()
		End If
	End Sub

	Private Sub RtsExit_NOT_READY_FOR_PDI_NO_SCP()
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI_NO_SCP Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsExitState, "ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_NOT_READY_FOR_PDI_NO_SCP()
		End If
	End Sub

	Private Sub RtsExit_READY_FOR_PDI()
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsExitState, "7d9586c7-d170-4d6e-8126-65f5bc706506", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_READY_FOR_PDI()
		End If
	End Sub

	Private Sub RtsExit_READY_FOR_PDI_NO_SCP()
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI_NO_SCP Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsExitState, "c6891d21-0341-46db-8fcf-8542ec06d9a6", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_READY_FOR_PDI_NO_SCP()
		End If
	End Sub

	Private Sub RtsExit_SUSPENDED()
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_SUSPENDED Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsExitState, "19e3cba6-a28d-4995-a341-c70f948e1f3a", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_SUSPENDED()
		End If
	End Sub

	''' <summary>
	''' Guards on the ACTIVE-level field. Its helper exits whichever inner state is current and then
	''' resets the ESTABLISHING field.
	''' </summary>
	Private Sub RtsExit_ESTABLISHING()
		If RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsExitState, "934edf42-0231-4aa8-8619-acc8e372638d", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_ESTABLISHING()
		End If
	End Sub

	Private Sub RtsExit_ESTABLISHED()
		If RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHED Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsExitState, "31dca9ac-8214-4192-aae9-ca4acdd441ba", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_ESTABLISHED()
		End If
	End Sub

	''' <summary>
	''' Leaf exits leave RtsCurrent_ESTABLISHING unchanged; the next entry or
	''' RtsExitSSOf_ESTABLISHING overwrites it.
	''' </summary>
	Private Sub RtsExit_READY_FOR_INITIALISATION()
		If RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_READY_FOR_INITIALISATION Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsExitState, "06869a26-5c83-4188-9e40-7a9bfc6b1837", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_READY_FOR_INITIALISATION()
		End If
	End Sub

	Private Sub RtsExit_SENDING_STATUS()
		If RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_SENDING_STATUS Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsExitState, "201ad4bd-4e5f-4ede-8224-164d12195079", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_SENDING_STATUS()
		End If
	End Sub

	Private Sub RtsExit_VERSION_UNEQUAL()
		If RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_VERSION_UNEQUAL Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsExitState, "09581792-b5ef-4212-a501-ba79efd84fb2", 0, SimSupport.SimPrimitives.NullString)
			RtsExitSSOf_VERSION_UNEQUAL()
		End If
	End Sub

	''' <summary>
	''' Default entry into ACTIVE, used by PDI_Version_Check. It sends the notices for ACTIVE's
	''' default starting point, runs ACTIVE's own entry, and then follows the default transition
	''' into ESTABLISHING.
	''' </summary>
	Private Sub RtsDefault_ACTIVE()
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsEnterState, "e761b11d-6ec5-4998-8df8-73216310791b", 0, SimSupport.SimPrimitives.NullString)
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsExitState, "e761b11d-6ec5-4998-8df8-73216310791b", 0, SimSupport.SimPrimitives.NullString)
		RtsEnter_ACTIVE()
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "70b8c20e-1803-44f3-a14c-f571d3f0e315", 0, SimSupport.SimPrimitives.NullString)
		RtsDefault_ESTABLISHING()
	End Sub

	''' <summary>
	''' Enters ESTABLISHING and picks the inner state by comparing Mem_PDI_Version with the version
	''' latched on D3in now. Example: a requested "3" against a latched "3" sends a "match" check
	''' and enters READY_FOR_INITIALISATION. A requested "2" against a latched "3" sends "not match"
	''' and enters VERSION_UNEQUAL. The two string tests are complements, so exactly one branch
	''' runs.
	''' </summary>
	Private Sub RtsDefault_ESTABLISHING()
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsEnterState, "388bfb0b-92b1-416c-af61-4e4d8912d08a", 0, SimSupport.SimPrimitives.NullString)
		SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsExitState, "388bfb0b-92b1-416c-af61-4e4d8912d08a", 0, SimSupport.SimPrimitives.NullString)
		RtsEnter_ESTABLISHING()
		If Mem_PDI_Version = D3in_Con_PDI_Version.GetLatchedValue Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "2f54ba20-95ba-4754-9e37-80299d1cf394", 0, SimSupport.SimPrimitives.NullString)
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "ef866f65-4adb-4344-af03-6a0b67773c0d", 0, SimSupport.SimPrimitives.NullString)
			' The check carries the result word, the checksum latched on D4in and the version
			' latched on D3in, not the requested version.
			P1inout.SendEvent(New Msg_PDI_Version_Check("match", D4in_Con_Checksum_Data.GetLatchedValue, D3in_Con_PDI_Version.GetLatchedValue))
			RtsEnter_READY_FOR_INITIALISATION()
		ElseIf Mem_PDI_Version <> D3in_Con_PDI_Version.GetLatchedValue Then
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "2f54ba20-95ba-4754-9e37-80299d1cf394", 0, SimSupport.SimPrimitives.NullString)
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "d2abf82b-0437-4c2a-acf7-19fb3794a29f", 0, SimSupport.SimPrimitives.NullString)
			P1inout.SendEvent(New Msg_PDI_Version_Check("not match", D4in_Con_Checksum_Data.GetLatchedValue, D3in_Con_PDI_Version.GetLatchedValue))
			RtsEnter_VERSION_UNEQUAL()
		End If
	End Sub

	Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As F_SCI_EfeS_Sec)
	End Sub

	''' <summary>
	''' Callback that reads a state field by name and writes it into Value as text through
	''' TypeConverterBase. RetValue is the converter's result, or 0 when no field name matches,
	''' which includes the $ queries that fill Value directly.
	''' </summary>
	Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_SCI_EfeS_Sec)
		Dim myReturnValue As Integer = 0

		If Name = "RtsCurrent_F_SCI_EfeS_Sec" Then
			myReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_EfeS_Sec, "RtsF_SCI_EfeS_Sec_States")
		End If
		If Name = "RtsCurrent_ACTIVE" Then
			myReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ACTIVE, "RtsF_SCI_EfeS_SecACTIVE_States")
		End If
		If Name = "RtsCurrent_ESTABLISHING" Then
			myReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ESTABLISHING, "RtsF_SCI_EfeS_SecESTABLISHING_States")
		End If
		If Name = "RtsBusy" Then
			myReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
		End If
		If Name = "RtsCurrent_F_SCI_EfeS_Sec" Then
			myReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_EfeS_Sec, "RtsF_SCI_EfeS_Sec_States")
		End If
		If Name = "RtsCurrent_ACTIVE" Then
			myReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ACTIVE, "RtsF_SCI_EfeS_SecACTIVE_States")
		End If
		If Name = "RtsCurrent_ESTABLISHING" Then
			myReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_ESTABLISHING, "RtsF_SCI_EfeS_SecESTABLISHING_States")
		End If
		If Name = "RtsBusy" Then
			myReturnValue = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
		End If
		If Name = "$ClassID" Then Value = "f08f6060-1bb8-4cc2-86f2-92124ca69497"
		If Name = "$Model" Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
		' Answers with a leading count followed by the names, each name prefixed by a pipe.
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
		RetValue = myReturnValue
	End Sub

	''' <summary>
	''' Writes a state field from text. No entry or exit code runs, so notifications, SimCore,
	''' d50out and OperatedStates are not updated. A name that matches nothing leaves every field
	''' unchanged and returns 0.
	''' </summary>
	Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_SCI_EfeS_Sec)
		Dim myReturnValue As Integer = 0

		If Name = "RtsCurrent_F_SCI_EfeS_Sec" Then
			myReturnValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_SCI_EfeS_Sec, Value, "RtsF_SCI_EfeS_Sec_States", GetType(RtsF_SCI_EfeS_Sec_States))
		End If
		If Name = "RtsCurrent_ACTIVE" Then
			myReturnValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_ACTIVE, Value, "RtsF_SCI_EfeS_SecACTIVE_States", GetType(RtsF_SCI_EfeS_SecACTIVE_States))
		End If
		If Name = "RtsCurrent_ESTABLISHING" Then
			myReturnValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_ESTABLISHING, Value, "RtsF_SCI_EfeS_SecESTABLISHING_States", GetType(RtsF_SCI_EfeS_SecESTABLISHING_States))
		End If
		If Name = "RtsBusy" Then
			myReturnValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
		End If
		RetValue = myReturnValue
	End Sub

	''' <summary>
	''' All seven public handlers follow this pattern: lock RtsBusy, try the event in the current
	''' state, run completion passes with change events off until none fires, then unlock. RetValue
	''' is forced to True, so at least one pass runs even when the event was ignored. Such a pass
	''' can only take the initial transition.
	''' </summary>
	Public Sub RtsCd_Close_PDI(ByVal RequestedCloseReason As CloseReason)
		Dim RetValue As Boolean = False

		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsCd_Close_PDI_In_F_SCI_EfeS_Sec(RetValue, RequestedCloseReason)
		RetValue = True
		While RetValue
			RtsRunToCompletion(RetValue)
		End While
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub

	Public Sub RtsCd_Release_PDI_for_Maintenance()
		Dim RetValue As Boolean = False

		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsCd_Release_PDI_for_Maintenance_In_F_SCI_EfeS_Sec(RetValue)
		RetValue = True
		While RetValue
			RtsRunToCompletion(RetValue)
		End While
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub

	Public Sub RtsNotReady_For_PDI_Connection()
		Dim RetValue As Boolean = False

		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsNotReady_For_PDI_Connection_In_F_SCI_EfeS_Sec(RetValue)
		RetValue = True
		While RetValue
			RtsRunToCompletion(RetValue)
		End While
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub

	Public Sub RtsCd_Initialisation_Request()
		Dim RetValue As Boolean = False

		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsCd_Initialisation_Request_In_F_SCI_EfeS_Sec(RetValue)
		RetValue = True
		While RetValue
			RtsRunToCompletion(RetValue)
		End While
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub

	Public Sub RtsStatus_Report_Completed()
		Dim RetValue As Boolean = False

		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsStatus_Report_Completed_In_F_SCI_EfeS_Sec(RetValue)
		RetValue = True
		While RetValue
			RtsRunToCompletion(RetValue)
		End While
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub

	Public Sub RtsCd_PDI_Version_Check(ByVal PDI_Version As String)
		Dim RetValue As Boolean = False

		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsCd_PDI_Version_Check_In_F_SCI_EfeS_Sec(RetValue, PDI_Version)
		RetValue = True
		While RetValue
			RtsRunToCompletion(RetValue)
		End While
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub

	Public Sub RtsReady_For_PDI_Connection()
		Dim RetValue As Boolean = False

		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsReady_For_PDI_Connection_In_F_SCI_EfeS_Sec(RetValue)
		RetValue = True
		While RetValue
			RtsRunToCompletion(RetValue)
		End While
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub

	''' <summary>
	''' Only ACTIVE handles Close_PDI. Each of the six listed reasons exits ACTIVE and its
	''' sub-states, reports the close on p2inout, writes a matching text to d60out and enters
	''' READY_FOR_PDI. Unlike the port-triggered errors, none of these sends Msg_Reset_PDI on
	''' P1inout. Any other reason, or any other state, returns False with no effect.
	''' </summary>
	Private Sub RtsCd_Close_PDI_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean, ByVal RequestedCloseReason As CloseReason)
		'*** Handle event Close_PDI
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then
			If RequestedCloseReason = CloseReason.OtherVersionRequired Then
				RtsExit_ACTIVE()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "0c4253aa-35ca-471c-90e5-58138bb33e45", 0, SimSupport.SimPrimitives.NullString)
				p2inout.SendEvent(New PDI_Connection_Closed)
				d60out_PDI_Close_Reason.SetValue("PDI Other Version Required")
				RtsEnter_READY_FOR_PDI()
				RetValue = True
				'Return because it is only allowed to execute one transition
				Return
			End If

			If RequestedCloseReason = CloseReason.ContentTelegramError Then
				RtsExit_ACTIVE()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "28c1a1c3-1d0d-47ff-a6ab-9ce4355075fa", 0, SimSupport.SimPrimitives.NullString)
				p2inout.SendEvent(New PDI_Connection_Closed)
				d60out_PDI_Close_Reason.SetValue("EIL Content Telegram Error")
				RtsEnter_READY_FOR_PDI()
				RetValue = True
				'Return because it is only allowed to execute one transition
				Return
			End If

			If RequestedCloseReason = CloseReason.FormalTelegramError Then
				RtsExit_ACTIVE()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "86971a36-458b-429e-9432-fff5c8dffe7c", 0, SimSupport.SimPrimitives.NullString)
				p2inout.SendEvent(New PDI_Connection_Closed)
				d60out_PDI_Close_Reason.SetValue("EIL Formal Telegram Error")
				RtsEnter_READY_FOR_PDI()
				RetValue = True
				'Return because it is only allowed to execute one transition
				Return
			End If

			If RequestedCloseReason = CloseReason.NormalClose Then
				RtsExit_ACTIVE()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "ae808659-fefe-42f9-b493-4a60afecc4f8", 0, SimSupport.SimPrimitives.NullString)
				p2inout.SendEvent(New PDI_Connection_Closed)
				d60out_PDI_Close_Reason.SetValue("PDI Normal Close")
				RtsEnter_READY_FOR_PDI()
				RetValue = True
				'Return because it is only allowed to execute one transition
				Return
			End If

			If RequestedCloseReason = CloseReason.ProtocolError Then
				RtsExit_ACTIVE()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "cae19741-b40c-4040-ba6a-218a4c8ca67d", 0, SimSupport.SimPrimitives.NullString)
				p2inout.SendEvent(New PDI_Connection_Closed)
				d60out_PDI_Close_Reason.SetValue("EIL Protocol Error")
				RtsEnter_READY_FOR_PDI()
				RetValue = True
				'Return because it is only allowed to execute one transition
				Return
			End If
			If RequestedCloseReason = CloseReason.Timeout Then
				RtsExit_ACTIVE()
				SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "081b09e8-4cb8-451d-8341-274cab191be6", 0, SimSupport.SimPrimitives.NullString)
				p2inout.SendEvent(New PDI_Connection_Closed)
				d60out_PDI_Close_Reason.SetValue("PDI Timeout")
				RtsEnter_READY_FOR_PDI()
				RetValue = True
				'Return because it is only allowed to execute one transition
				Return
			End If
		End If

		RetValue = False
	End Sub

	''' <summary>
	''' Only ACTIVE reacts. The move to SUSPENDED reports the release on p2inout through SUSPENDED's
	''' entry, and nothing is sent on P1inout.
	''' </summary>
	Private Sub RtsCd_Release_PDI_for_Maintenance_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean)
		'*** Handle event Release_PDI_for_Maintenance
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then
			RtsExit_ACTIVE()
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "d8d8d9ff-76a5-40d9-a266-c9abef9a9473", 0, SimSupport.SimPrimitives.NullString)
			RtsEnter_SUSPENDED()
			RetValue = True
			'Return because it is only allowed to execute one transition
			Return
		End If

		RetValue = False
	End Sub

	''' <summary>
	''' ACTIVE tells P1inout that the PDI is not available and suspends. READY_FOR_PDI and
	''' READY_FOR_PDI_NO_SCP move to the NOT_READY state with the same NO_SCP suffix. The NOT_READY
	''' states and SUSPENDED ignore the event.
	''' </summary>
	Private Sub RtsNotReady_For_PDI_Connection_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean)
		'*** Handle event NotReady_For_PDI_Connection
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then
			RtsExit_ACTIVE()
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "1b64bf84-665d-46e8-8c82-0de6b1e437e0", 0, SimSupport.SimPrimitives.NullString)
			P1inout.SendEvent(New Msg_PDI_Not_Available)
			RtsEnter_SUSPENDED()
			RetValue = True
			'Return because it is only allowed to execute one transition
			Return
		End If

		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI Then
			RtsExit_READY_FOR_PDI()
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "4e64e8c5-a7c9-4f45-8151-9e17fd605b58", 0, SimSupport.SimPrimitives.NullString)
			RtsEnter_NOT_READY_FOR_PDI()
			RetValue = True
			'Return because it is only allowed to execute one transition
			Return
		End If

		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI_NO_SCP Then
			RtsExit_READY_FOR_PDI_NO_SCP()
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "74f63622-942f-4486-815c-5e95cc2239ff", 0, SimSupport.SimPrimitives.NullString)
			RtsEnter_NOT_READY_FOR_PDI_NO_SCP()
			RetValue = True
			'Return because it is only allowed to execute one transition
			Return
		End If

		RetValue = False
	End Sub

	''' <summary>
	''' The event is passed down level by level, first ACTIVE and then ESTABLISHING. It acts only in
	''' READY_FOR_INITIALISATION and is ignored everywhere else, including ESTABLISHED and
	''' VERSION_UNEQUAL.
	''' </summary>
	Private Sub RtsCd_Initialisation_Request_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean)
		'*** Handle event Initialisation_Request
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then
			RtsCd_Initialisation_Request_In_ACTIVE(RetValue)
			If RetValue Then
				RetValue = True
				'Return because it is only allowed to execute one transition
				Return
			End If
		End If

		RetValue = False
	End Sub

	Private Sub RtsCd_Initialisation_Request_In_ACTIVE(ByRef RetValue As Boolean)
		'*** Handle event Initialisation_Request
		If RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING Then
			RtsCd_Initialisation_Request_In_ESTABLISHING(RetValue)
			If RetValue Then
				RetValue = True
				'Return because it is only allowed to execute one transition
				Return
			End If
		End If

		RetValue = False
	End Sub

	Private Sub RtsCd_Initialisation_Request_In_ESTABLISHING(ByRef RetValue As Boolean)
		'*** Handle event Initialisation_Request
		If RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_READY_FOR_INITIALISATION Then
			' Only the leaf is exited, so the machine stays in ACTIVE and ESTABLISHING while
			' P1inout is told to start initialisation and SENDING_STATUS is entered.
			RtsExit_READY_FOR_INITIALISATION()
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "a3ae2a9e-0507-40aa-90f2-0e8034fdeee7", 0, SimSupport.SimPrimitives.NullString)
			P1inout.SendEvent(New Msg_Start_Initialisation)
			RtsEnter_SENDING_STATUS()
			RetValue = True
			'Return because it is only allowed to execute one transition
			Return
		End If

		RetValue = False
	End Sub

	''' <summary>
	''' Routed like Initialisation_Request, and it acts only in SENDING_STATUS.
	''' </summary>
	Private Sub RtsStatus_Report_Completed_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean)
		'*** Handle event Status_Report_Completed
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_ACTIVE Then
			RtsStatus_Report_Completed_In_ACTIVE(RetValue)
			If RetValue Then
				RetValue = True
				'Return because it is only allowed to execute one transition
				Return
			End If
		End If

		RetValue = False
	End Sub

	Private Sub RtsStatus_Report_Completed_In_ACTIVE(ByRef RetValue As Boolean)
		'*** Handle event Status_Report_Completed
		If RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING Then
			RtsStatus_Report_Completed_In_ESTABLISHING(RetValue)
			If RetValue Then
				RetValue = True
				'Return because it is only allowed to execute one transition
				Return
			End If
		End If

		RetValue = False
	End Sub

	Private Sub RtsStatus_Report_Completed_In_ESTABLISHING(ByRef RetValue As Boolean)
		'*** Handle event Status_Report_Completed
		If RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_SENDING_STATUS Then
			' Exits ESTABLISHING as a whole, which also exits SENDING_STATUS and resets the
			' ESTABLISHING field, before entering its sibling ESTABLISHED.
			RtsExit_ESTABLISHING()
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "0b79334c-e72d-49d0-b8a8-5731c6d0ffc7", 0, SimSupport.SimPrimitives.NullString)
			P1inout.SendEvent(New Msg_Initialisation_Completed)
			RtsEnter_ESTABLISHED()
			RetValue = True
			'Return because it is only allowed to execute one transition
			Return
		End If

		RetValue = False
	End Sub

	''' <summary>
	''' In NOT_READY_FOR_PDI the request is refused: P1inout is told that the PDI is not available
	''' and the machine suspends. In READY_FOR_PDI the requested version is stored and the
	''' connection starts. All other states ignore the request, including the NO_SCP states,
	''' SUSPENDED and ACTIVE.
	''' </summary>
	Private Sub RtsCd_PDI_Version_Check_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean, ByVal PDI_Version As String)
		'*** Handle event PDI_Version_Check
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI Then
			RtsExit_NOT_READY_FOR_PDI()
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "5213f098-1160-4c7a-8733-9feaa3214300", 0, SimSupport.SimPrimitives.NullString)
			P1inout.SendEvent(New Msg_PDI_Not_Available)
			RtsEnter_SUSPENDED()
			RetValue = True
			'Return because it is only allowed to execute one transition
			Return
		End If

		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI Then
			RtsExit_READY_FOR_PDI()
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "631e67a7-1845-4cde-bb42-9057f6a1fdba", 0, SimSupport.SimPrimitives.NullString)
			' Must be stored before RtsDefault_ACTIVE runs, because that method compares it with
			' D3in to choose the inner state.
			Mem_PDI_Version = PDI_Version
			p2inout.SendEvent(New PDI_Connection_Started)
			RtsDefault_ACTIVE()
			RetValue = True
			'Return because it is only allowed to execute one transition
			Return
		End If

		RetValue = False
	End Sub

	''' <summary>
	''' The NOT_READY states move to the READY state with the same NO_SCP suffix. SUSPENDED
	''' announces the PDI as available on P1inout and moves to READY_FOR_PDI. The READY states and
	''' ACTIVE ignore the event.
	''' </summary>
	Private Sub RtsReady_For_PDI_Connection_In_F_SCI_EfeS_Sec(ByRef RetValue As Boolean)
		'*** Handle event Ready_For_PDI_Connection
		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI Then
			RtsExit_NOT_READY_FOR_PDI()
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "eb4f608f-1b6b-442f-8ea0-3b3022a1614a", 0, SimSupport.SimPrimitives.NullString)
			RtsEnter_READY_FOR_PDI()
			RetValue = True
			'Return because it is only allowed to execute one transition
			Return
		End If

		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI_NO_SCP Then
			RtsExit_NOT_READY_FOR_PDI_NO_SCP()
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "bc8abb6b-16ab-423b-b975-1937acf9a59f", 0, SimSupport.SimPrimitives.NullString)
			RtsEnter_READY_FOR_PDI_NO_SCP()
			RetValue = True
			'Return because it is only allowed to execute one transition
			Return
		End If

		If RtsCurrent_F_SCI_EfeS_Sec = RtsF_SCI_EfeS_Sec_States.RtsF_SCI_EfeS_Sec_States_SUSPENDED Then
			RtsExit_SUSPENDED()
			SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsStartTransition, "f1767999-5070-4de6-a59d-ea01eebbc93e", 0, SimSupport.SimPrimitives.NullString)
			P1inout.SendEvent(New Msg_PDI_Available)
			RtsEnter_READY_FOR_PDI()
			RetValue = True
			'Return because it is only allowed to execute one transition
			Return
		End If

		RetValue = False
	End Sub

	''' <summary>
	''' Records ACTIVE's id, exits whichever of ESTABLISHING or ESTABLISHED is current, and then
	''' marks the region as NotIn. The two tests are independent, but at most one can match because
	''' the field holds one value.
	''' </summary>
	Private Sub RtsExitSSOf_ACTIVE()
		If Not OperatedStates.Contains("a18ccae4-b6fc-454c-b859-0d51f9c1995b|") Then
			OperatedStates &= "a18ccae4-b6fc-454c-b859-0d51f9c1995b|"
		End If

		If RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING Then
			RtsExit_ESTABLISHING()
		End If

		If RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHED Then
			RtsExit_ESTABLISHED()
		End If

		RtsCurrent_ACTIVE = RtsF_SCI_EfeS_SecACTIVE_States.RtsF_SCI_EfeS_SecACTIVE_States_NotIn_ACTIVE
	End Sub

	''' <summary>
	''' Leaf exit helper: it only records the id, so a state exited in this round is also barred
	''' from change transitions.
	''' </summary>
	Private Sub RtsExitSSOf_NOT_READY_FOR_PDI()
		If Not OperatedStates.Contains("d0ac6499-0795-4a81-aac7-695f2bd8671e|") Then
			OperatedStates &= "d0ac6499-0795-4a81-aac7-695f2bd8671e|"
		End If
	End Sub

	Private Sub RtsExitSSOf_NOT_READY_FOR_PDI_NO_SCP()
		If Not OperatedStates.Contains("ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c|") Then
			OperatedStates &= "ff5bb11c-4f0c-4c0a-a05c-8b233e3c7e0c|"
		End If
	End Sub

	Private Sub RtsExitSSOf_READY_FOR_PDI()
		If Not OperatedStates.Contains("7d9586c7-d170-4d6e-8126-65f5bc706506|") Then
			OperatedStates &= "7d9586c7-d170-4d6e-8126-65f5bc706506|"
		End If
	End Sub

	Private Sub RtsExitSSOf_READY_FOR_PDI_NO_SCP()
		If Not OperatedStates.Contains("c6891d21-0341-46db-8fcf-8542ec06d9a6|") Then
			OperatedStates &= "c6891d21-0341-46db-8fcf-8542ec06d9a6|"
		End If
	End Sub

	Private Sub RtsExitSSOf_SUSPENDED()
		If Not OperatedStates.Contains("19e3cba6-a28d-4995-a341-c70f948e1f3a|") Then
			OperatedStates &= "19e3cba6-a28d-4995-a341-c70f948e1f3a|"
		End If
	End Sub

	''' <summary>
	''' Same pattern one level down: the current inner leaf is exited first, then the ESTABLISHING
	''' field is reset to NotIn.
	''' </summary>
	Private Sub RtsExitSSOf_ESTABLISHING()
		If Not OperatedStates.Contains("934edf42-0231-4aa8-8619-acc8e372638d|") Then
			OperatedStates &= "934edf42-0231-4aa8-8619-acc8e372638d|"
		End If

		If RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_READY_FOR_INITIALISATION Then
			RtsExit_READY_FOR_INITIALISATION()
		End If

		If RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_SENDING_STATUS Then
			RtsExit_SENDING_STATUS()
		End If

		If RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_VERSION_UNEQUAL Then
			RtsExit_VERSION_UNEQUAL()
		End If

		RtsCurrent_ESTABLISHING = RtsF_SCI_EfeS_SecESTABLISHING_States.RtsF_SCI_EfeS_SecESTABLISHING_States_NotIn_ESTABLISHING
	End Sub

	Private Sub RtsExitSSOf_ESTABLISHED()
		If Not OperatedStates.Contains("31dca9ac-8214-4192-aae9-ca4acdd441ba|") Then
			OperatedStates &= "31dca9ac-8214-4192-aae9-ca4acdd441ba|"
		End If
	End Sub

	Private Sub RtsExitSSOf_READY_FOR_INITIALISATION()
		If Not OperatedStates.Contains("06869a26-5c83-4188-9e40-7a9bfc6b1837|") Then
			OperatedStates &= "06869a26-5c83-4188-9e40-7a9bfc6b1837|"
		End If
	End Sub

	Private Sub RtsExitSSOf_SENDING_STATUS()
		If Not OperatedStates.Contains("201ad4bd-4e5f-4ede-8224-164d12195079|") Then
			OperatedStates &= "201ad4bd-4e5f-4ede-8224-164d12195079|"
		End If
	End Sub

	Private Sub RtsExitSSOf_VERSION_UNEQUAL()
		If Not OperatedStates.Contains("09581792-b5ef-4212-a501-ba79efd84fb2|") Then
			OperatedStates &= "09581792-b5ef-4212-a501-ba79efd84fb2|"
		End If
	End Sub

	''' <summary>
	''' Stores the step time and always requests 10000 ticks, whatever the current state.
	''' </summary>
	Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
		Dim Ticks As Duration

		Ticks = 10000
		CurrentTime = NewCurrentTime
		TTL = Ticks
	End Sub

	''' <summary>
	''' Per-step entry point. The start-up loop leaves NotIn before any message is dispatched, and
	''' messages are handled before port changes, so a message and a pulse in the same step act in
	''' that order. Example: in READY_FOR_PDI, a PDI_Version_Check message plus a T10 pulse first
	''' enter ACTIVE. The change round then clears OperatedStates, and flag 1 closes the connection
	''' into READY_FOR_PDI_NO_SCP.
	''' </summary>
	Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
		Dim RetValue As Boolean = Nothing

		If Not SMStarted Then
			RetValue = True
			While RetValue
				RtsRunToCompletion(RetValue)
			End While
			SMStarted = True
		End If

		' Each dispatched message goes through DispatchOne to a public handler, which takes
		' RtsBusy itself.
		GetQueue.DispatchAllExisting(Me)

		SMStep(CurrentTime, TTL)
		RunChangeEvents()
	End Sub

	''' <summary>
	''' Turns pulse inputs into one-step change flags and applies them. Edges are computed against
	''' last step's levels, nine change-enabled passes follow, and only then are the levels stored.
	''' The loop after that replays any extra pulses one flag at a time, and every flag ends False.
	''' </summary>
	Public Sub RunChangeEvents()
		Dim RetValue As Boolean = Nothing

		' Each flag reads its own copy of the port level, so flags 1, 5, 7 and 9 all rise together
		' on one T10 pulse. The current state decides which of them acts.
		Dim Tmp2 As Boolean = T20in_Protocol_Error.GetLatchedValue
		ChgFlg2 = EvalTrigger(Tmp2, ChgFlgLast2)
		Dim Tmp4 As Boolean = T22in_Content_Telegram_Error.GetLatchedValue
		ChgFlg4 = EvalTrigger(Tmp4, ChgFlgLast4)
		Dim Tmp7 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
		ChgFlg7 = EvalTrigger(Tmp7, ChgFlgLast7)
		Dim Tmp1 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
		ChgFlg1 = EvalTrigger(Tmp1, ChgFlgLast1)
		Dim Tmp3 As Boolean = T21in_Formal_Telegram_Error.GetLatchedValue
		ChgFlg3 = EvalTrigger(Tmp3, ChgFlgLast3)
		Dim Tmp8 As Boolean = T5in_SCP_Connection_Established.GetLatchedValue
		ChgFlg8 = EvalTrigger(Tmp8, ChgFlgLast8)
		Dim Tmp5 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
		ChgFlg5 = EvalTrigger(Tmp5, ChgFlgLast5)
		Dim Tmp6 As Boolean = T5in_SCP_Connection_Established.GetLatchedValue
		ChgFlg6 = EvalTrigger(Tmp6, ChgFlgLast6)
		Dim Tmp9 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
		ChgFlg9 = EvalTrigger(Tmp9, ChgFlgLast9)
		' Cleared so that states touched by this step's message handling can still react to the
		' change flags.
		OperatedStates = ""
		' Each pass takes at most one transition. A pass that finds nothing leaves the later
		' passes idle as well, because neither the flags nor the state change between them.
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		' Stored after the passes, from the first reads, so next step's edge test compares against
		' this step's level.
		ChgFlgLast2 = Tmp2
		ChgFlgLast4 = Tmp4
		ChgFlgLast7 = Tmp7
		ChgFlgLast1 = Tmp1
		ChgFlgLast3 = Tmp3
		ChgFlgLast8 = Tmp8
		ChgFlgLast5 = Tmp5
		ChgFlgLast6 = Tmp6
		ChgFlgLast9 = Tmp9
		While DecrementInPorts()
			' Masking is switched off again before the second set of reads, so the ports are
			' unmasked whenever the loop exits.
			MaskInPorts(True)
			Dim T20in_Protocol_Error_MV As Boolean = T20in_Protocol_Error.GetLatchedValue
			Dim T22in_Content_Telegram_Error_MV As Boolean = T22in_Content_Telegram_Error.GetLatchedValue
			Dim T10in_SCP_Connection_Terminated_MV As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
			Dim T10in_SCP_Connection_Terminated_MV2 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
			Dim T21in_Formal_Telegram_Error_MV As Boolean = T21in_Formal_Telegram_Error.GetLatchedValue
			Dim T5in_SCP_Connection_Established_MV As Boolean = T5in_SCP_Connection_Established.GetLatchedValue
			Dim T10in_SCP_Connection_Terminated_MV3 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
			Dim T5in_SCP_Connection_Established_MV2 As Boolean = T5in_SCP_Connection_Established.GetLatchedValue
			Dim T10in_SCP_Connection_Terminated_MV4 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
			MaskInPorts(False)
			Dim T20in_Protocol_Error_MV2 As Boolean = T20in_Protocol_Error.GetLatchedValue
			Dim T22in_Content_Telegram_Error_MV2 As Boolean = T22in_Content_Telegram_Error.GetLatchedValue
			Dim T10in_SCP_Connection_Terminated_MV5 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
			Dim T10in_SCP_Connection_Terminated_MV6 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
			Dim T21in_Formal_Telegram_Error_MV2 As Boolean = T21in_Formal_Telegram_Error.GetLatchedValue
			Dim T5in_SCP_Connection_Established_MV3 As Boolean = T5in_SCP_Connection_Established.GetLatchedValue
			Dim T10in_SCP_Connection_Terminated_MV7 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
			Dim T5in_SCP_Connection_Established_MV4 As Boolean = T5in_SCP_Connection_Established.GetLatchedValue
			Dim T10in_SCP_Connection_Terminated_MV8 As Boolean = T10in_SCP_Connection_Terminated.GetLatchedValue
			' Re-fires a flag whenever the port reads True unmasked but False masked, that is for
			' each further pulse queued in this step.
			If (T20in_Protocol_Error_MV2 And (Not T20in_Protocol_Error_MV)) Then
				' Exactly one flag is set and OperatedStates is cleared, so a single pass applies
				' only this pulse. The pulses are taken in the fixed order T20, T22, T10 as flag
				' 7, T10 as flag 1, T21, T5 as flag 8, T10 as flag 5, T5 as flag 6, then T10 as
				' flag 9.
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
				RtsRunToCompletion(RetValue, True)
			End If
			If (T22in_Content_Telegram_Error_MV2 And (Not T22in_Content_Telegram_Error_MV)) Then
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
				RtsRunToCompletion(RetValue, True)
			End If
			If (T10in_SCP_Connection_Terminated_MV5 And (Not T10in_SCP_Connection_Terminated_MV)) Then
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
				RtsRunToCompletion(RetValue, True)
			End If
			If (T10in_SCP_Connection_Terminated_MV6 And (Not T10in_SCP_Connection_Terminated_MV2)) Then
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
				RtsRunToCompletion(RetValue, True)
			End If
			If (T21in_Formal_Telegram_Error_MV2 And (Not T21in_Formal_Telegram_Error_MV)) Then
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
				RtsRunToCompletion(RetValue, True)
			End If
			If (T5in_SCP_Connection_Established_MV3 And (Not T5in_SCP_Connection_Established_MV)) Then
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
				RtsRunToCompletion(RetValue, True)
			End If
			If (T10in_SCP_Connection_Terminated_MV7 And (Not T10in_SCP_Connection_Terminated_MV3)) Then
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
				RtsRunToCompletion(RetValue, True)
			End If
			If (T5in_SCP_Connection_Established_MV4 And (Not T5in_SCP_Connection_Established_MV2)) Then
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
				RtsRunToCompletion(RetValue, True)
			End If
			If (T10in_SCP_Connection_Terminated_MV8 And (Not T10in_SCP_Connection_Terminated_MV4)) Then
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
				RtsRunToCompletion(RetValue, True)
			End If
		End While
		' Leaves every flag False between steps; handlers run between steps call
		' RtsRunToCompletion with change events off in any case.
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
	''' Gate for change transitions. It returns True only when change events are on, ThisState's id
	''' is not in OperatedStates, and the flag is set. Example: with OperatedStates "a|b|" and
	''' ThisState "b", it returns False even when the flag is set.
	''' </summary>
	Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
		SenseTrigger = False
		If ChangeEventActive AndAlso Not OperatedStates.Contains(ThisState & "|") Then
			If ExprValue Then
				Return True
			End If
		End If
	End Function

	''' <summary>
	''' Rising-edge test that is True only for a change from False to True. For example, (True,
	''' False) gives True, while (True, True) and (False, True) give False.
	''' </summary>
	Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
		EvalTrigger = False
		If ExprValue And Not LastExprValue Then
			Return True
		End If
	End Function

	''' <summary>
	''' Starts from False and ORs in each port's Decrement result. VB's Or evaluates every operand,
	''' so every port's Decrement is called on each test, including the two data ports.
	''' </summary>
	Public Function DecrementInPorts() As Boolean
		DecrementInPorts = False
		Return DecrementInPorts Or
			D3in_Con_PDI_Version.Decrement Or
			D4in_Con_Checksum_Data.Decrement Or
			T10in_SCP_Connection_Terminated.Decrement Or
			T20in_Protocol_Error.Decrement Or
			T21in_Formal_Telegram_Error.Decrement Or
			T22in_Content_Telegram_Error.Decrement Or
			T5in_SCP_Connection_Established.Decrement
	End Function

	''' <summary>
	''' Applies the same mask setting to all seven input ports, so the masked reads in one loop
	''' iteration all see the same setting.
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
	''' Overridable, so a subclass can supply a different queue; SMQueueStep drains whatever this
	''' returns.
	''' </summary>
	Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMQueued.GetQueue
		Return TheQueue
	End Function

	''' <summary>
	''' Maps each message id to the matching public handler of the owning instance.
	''' </summary>
	Protected Class F_SCI_EfeS_SecSMQueue
		Inherits SMSupport.SMQueue

		''' <summary>
		''' Sets Sender first, then casts the message (the implicit narrowing is allowed by Option
		''' Strict Off) and calls the handler, which locks RtsBusy and runs to completion. Ids not
		''' listed fall through the Select, and the only effect is that Sender is updated.
		''' </summary>
		Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)
			Dim Instance As F_SCI_EfeS_Sec = Target
			Instance.Sender = Msg.GetSender
			Dim Cd_Close_PDIMsg As Cd_Close_PDI
			Select Case (Msg.GetId)
				Case Cd_Close_PDI.Id ' Cd_Close_PDI
					Cd_Close_PDIMsg = Msg
					Instance.RtsCd_Close_PDI(Cd_Close_PDIMsg.RequestedCloseReason)
					Return
				Case Cd_Release_PDI_for_Maintenance.Id ' Cd_Release_PDI_for_Maintenance
					Dim Cd_Release_PDI_for_MaintenanceMsg As Cd_Release_PDI_for_Maintenance = Msg
					Instance.RtsCd_Release_PDI_for_Maintenance()
					Return
				Case NotReady_For_PDI_Connection.Id ' NotReady_For_PDI_Connection
					Dim NotReady_For_PDI_ConnectionMsg As NotReady_For_PDI_Connection = Msg
					Instance.RtsNotReady_For_PDI_Connection()
					Return
				Case Cd_Initialisation_Request.Id ' Cd_Initialisation_Request
					Dim Cd_Initialisation_RequestMsg As Cd_Initialisation_Request = Msg
					Instance.RtsCd_Initialisation_Request()
					Return
				Case Status_Report_Completed.Id ' Status_Report_Completed
					Dim Status_Report_CompletedMsg As Status_Report_Completed = Msg
					Instance.RtsStatus_Report_Completed()
					Return
				Case Cd_PDI_Version_Check.Id ' Cd_PDI_Version_Check
					Dim Cd_PDI_Version_CheckMsg As Cd_PDI_Version_Check = Msg
					Instance.RtsCd_PDI_Version_Check(Cd_PDI_Version_CheckMsg.PDI_Version)
					Return
				Case Ready_For_PDI_Connection.Id ' Ready_For_PDI_Connection
					Dim Ready_For_PDI_ConnectionMsg As Ready_For_PDI_Connection = Msg
					Instance.RtsReady_For_PDI_Connection()
					Return
			End Select
		End Sub

	End Class

	Public Class TypeConverter
		Inherits SMSupport.TypeConverterBase

	End Class

	''' <summary>
	''' State codes inside ACTIVE. NotIn_ACTIVE is used whenever ACTIVE is not current.
	''' </summary>
	Public Enum RtsF_SCI_EfeS_SecACTIVE_States
		RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHING
		RtsF_SCI_EfeS_SecACTIVE_States_ESTABLISHED
		RtsF_SCI_EfeS_SecACTIVE_States_NotIn_ACTIVE
	End Enum

	''' <summary>
	''' State codes inside ESTABLISHING. NotIn_ESTABLISHING is used whenever ESTABLISHING is not
	''' current.
	''' </summary>
	Public Enum RtsF_SCI_EfeS_SecESTABLISHING_States
		RtsF_SCI_EfeS_SecESTABLISHING_States_READY_FOR_INITIALISATION
		RtsF_SCI_EfeS_SecESTABLISHING_States_SENDING_STATUS
		RtsF_SCI_EfeS_SecESTABLISHING_States_VERSION_UNEQUAL
		RtsF_SCI_EfeS_SecESTABLISHING_States_NotIn_ESTABLISHING
	End Enum

	''' <summary>
	''' Top-level state codes. NotIn_F_SCI_EfeS_Sec is the starting value, and the initial
	''' transition fires from it. The state fields are compared only for equality, never by their
	''' numeric value.
	''' </summary>
	Public Enum RtsF_SCI_EfeS_Sec_States
		RtsF_SCI_EfeS_Sec_States_ACTIVE
		RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI
		RtsF_SCI_EfeS_Sec_States_NOT_READY_FOR_PDI_NO_SCP
		RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI
		RtsF_SCI_EfeS_Sec_States_READY_FOR_PDI_NO_SCP
		RtsF_SCI_EfeS_Sec_States_SUSPENDED
		RtsF_SCI_EfeS_Sec_States_NotIn_F_SCI_EfeS_Sec
	End Enum

End Class ' F_SCI_EfeS_Sec
End Namespace
