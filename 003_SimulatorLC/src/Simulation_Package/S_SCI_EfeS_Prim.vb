' Simulates, as a hierarchical state machine, the lifecycle of one PDI connection. The connection
' goes from DISCONNECTED_NO_SCP through REQUESTED_NO_SCP into ACTIVE, whose ESTABLISHING region
' walks through the version check, initialisation and status reception before ESTABLISHED, with
' SUSPENDED, DISCONNECTED and the two IMPERMISSIBLE states as the ways out. Queued messages reach
' the public RtsMsg_* methods through the nested queue's DispatchOne; each takes the RtsBusy lock,
' is routed through the *_In_* chain from the outer state inward, then loops RtsRunToCompletion.
' Pulsed input ports are turned into rising-edge flags by RunChangeEvents, and RtsRunToCompletion
' fires at most one flag-guarded transition per call. SMGInitialize must run first; each
' SMQueueStep then does the initial transition once, drains the queue, advances the ESTABLISHING
' timer and runs the change events, in that order.
Option Strict Off
Option Explicit On

Imports SMSupport
Imports SySimFWK
Imports SimSupport

Namespace Simulation_Package

''' <summary>
''' Implements SMQueued so that messages posted to this machine wait in TheQueue and are handled
''' only when SMQueueStep drains it, never on the poster's call.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> Public Class S_SCI_EfeS_Prim
	Implements SMQueued

#Region "Queue Management"
	''' <summary>
	''' Queue that turns a generic SMMessage back into a call on this machine. The LocalMsg
	''' assignments are implicit narrowing casts, which compile only because Option Strict is Off; a
	''' message whose Id matches none of the six cases is dropped without any effect.
	''' </summary>
	Protected Class S_SCI_EfeS_PrimSMQueue
		Inherits SMQueue
		Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
			Dim tar As S_SCI_EfeS_Prim = Target
			' The sender is stored before the handler runs, so Sender always refers to the message
			' currently being handled and is overwritten by the next one.
			tar.Sender = Msg.GetSender
			Select Case Msg.GetId
				Case Msg_PDI_Version_Check.Id
					Dim LocalMsg As Msg_PDI_Version_Check = Msg
					tar.RtsMsg_PDI_Version_Check(LocalMsg.Result, LocalMsg.ChecksumData, LocalMsg.PDIVersion)
				Case Msg_PDI_Available.Id
					Dim LocalMsg As Msg_PDI_Available = Msg
					tar.RtsMsg_PDI_Available()
				Case Msg_Start_Initialisation.Id
					Dim LocalMsg As Msg_Start_Initialisation = Msg
					tar.RtsMsg_Start_Initialisation()
				Case Msg_Reset_PDI.Id
					Dim LocalMsg As Msg_Reset_PDI = Msg
					tar.RtsMsg_Reset_PDI(LocalMsg.ReportedResetReason)
				Case Msg_Initialisation_Completed.Id
					Dim LocalMsg As Msg_Initialisation_Completed = Msg
					tar.RtsMsg_Initialisation_Completed()
				Case Msg_PDI_Not_Available.Id
					Dim LocalMsg As Msg_PDI_Not_Available = Msg
					tar.RtsMsg_PDI_Not_Available()
			End Select
		End Sub
	End Class

	''' <summary>
	''' Sender of the most recently dispatched message; it is replaced on every dispatch, not kept
	''' per message.
	''' </summary>
	Protected Sender As Object

	''' <summary>
	''' One queue per instance; SMQueueStep reaches it through GetQueue and empties it on every
	''' step.
	''' </summary>
	Private TheQueue As New S_SCI_EfeS_PrimSMQueue()

	''' <summary>
	''' Overridable so a derived class can supply a different queue; SMQueueStep calls GetQueue
	''' rather than using TheQueue directly, so an override also changes which queue is drained.
	''' </summary>
	Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
		GetQueue = TheQueue
	End Function

#End Region

#Region "Ports"
	''' <summary>
	''' Receives EnterState with each state's identifier and its path, such as
	''' "ACTIVE::ESTABLISHING::RECEIVING_STATUS", every time an Rts_Enter method runs.
	''' </summary>
	Private WithEvents SimCore As OSimDeviceCore

	''' <summary>
	''' Outgoing command channel: every Cd_Close_PDI, Cd_PDI_Version_Check,
	''' Cd_Initialisation_Request and Cd_Release_PDI_for_Maintenance leaves through SendEvent on
	''' this port.
	''' </summary>
	Protected P1inout As OInputOutputPort(Of SCI_GEN)

	''' <summary>
	''' Its latched value is sent in every Cd_PDI_Version_Check that RtsDefault_ESTABLISHING issues.
	''' </summary>
	Protected D3in_Con_PDI_Version As OInputPort(Of String)
	''' <summary>
	''' Compared with the checksum reported in a "match" version check result; it also seeds
	''' Mem_Checksum_Data in cOp1_init.
	''' </summary>
	Protected D4in_Con_Checksum_Data As OInputPort(Of String)
	''' <summary>
	''' The pulsed inputs below are read only as Booleans through GetLatchedValue in
	''' RunChangeEvents, where a False-to-True change becomes one or more ChgFlg triggers.
	''' </summary>
	Protected T20in_Protocol_Error As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
	Protected T21in_Formal_Telegram_Error As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
	Protected T22in_Content_Telegram_Error As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
	Protected T5in_SCP_Connection_Established As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
	Protected T10in_SCP_Connection_Terminated As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
	Protected T12out_Terminate_SCP_Connection As OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
	''' <summary>
	''' Receives the name of each state as it is entered. ACTIVE and ESTABLISHING themselves never
	''' write it, so it always shows a leaf state such as WAITING_FOR_VERSION_CHECK.
	''' </summary>
	Protected d50out_PDI_Connection_State As OOutputPort(Of String)
	''' <summary>
	''' Its latched value is the length given to the ESTABLISHING timer each time that state is
	''' entered.
	''' </summary>
	Protected D2in_Con_tmax_PDI_Connection As OInputPort(Of Integer)
	''' <summary>
	''' Set True on every entry to REQUESTED_NO_SCP, including re-entries after a terminated
	''' connection.
	''' </summary>
	Protected T6out_Establish_SCP_Connection As OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
	Protected T48in_Disable_Or_Disconnect_PDI_EfeS As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
	Protected T49in_Enable_Or_Connect_PDI_EfeS As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
	Protected T45in_Reset_Severe_Error As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
	Protected T47in_Con_Other_PDI_Version_Available As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
	''' <summary>
	''' Decides the outcome of a "not match" version check: False leads to OTHER_VERSION_REQUIRED,
	''' True leads to SUSPENDED.
	''' </summary>
	Protected D39in_Con_Last_PDI_Version As OInputPort(Of Boolean)
	''' <summary>
	''' Raised only on a "not match" result while D39 reads False.
	''' </summary>
	Protected T46out_Con_Other_PDI_Version_Request As OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
	Protected T44in_Initiate_Maintenance As OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
	''' <summary>
	''' Holds a text reason for the last close; it is reset to "No Error" by cOp1_init and
	''' overwritten by each error, timeout, normal close or other-version branch.
	''' </summary>
	Protected d60out_PDI_Close_Reason As OOutputPort(Of String)
#End Region

#Region "Attributes"

	''' <summary>
	''' Written with the received Result on each of the four handled version check outcomes; starts
	''' as "unknown".
	''' </summary>
	Private Mem_PDI_Version_Result As String
	''' <summary>
	''' Starts as the D4 latched value at initialisation and afterwards holds the checksum reported
	''' in the last handled version check.
	''' </summary>
	Private Mem_Checksum_Data As String
#End Region

	''' <summary>
	''' Initial action of the machine, run once by the initial transition in RtsRunToCompletion just
	''' before DISCONNECTED_NO_SCP is entered.
	''' </summary>
	Public Sub cOp1_init()
		d60out_PDI_Close_Reason.SetValue("No Error")
		Mem_PDI_Version_Result = "unknown"
		Mem_Checksum_Data = D4in_Con_Checksum_Data.GetLatchedValue
	End Sub

#Region "State machine primitives memory"
	''' <summary>
	''' Current top-level state. NotIn_S_SCI_EfeS_Prim means the initial transition has not yet run,
	''' which is the only condition RtsRunToCompletion fires on without a change event.
	''' </summary>
	Private RtsCurrent_S_SCI_EfeS_Prim As RtsS_SCI_EfeS_Prim_States
	''' <summary>
	''' Current child of ACTIVE; NotIn_ACTIVE whenever ACTIVE is not the top-level state, because
	''' RtsExitSSOf_ACTIVE resets it on every exit.
	''' </summary>
	Private RtsCurrent_ACTIVE As RtsS_SCI_EfeS_PrimACTIVE_States
	''' <summary>
	''' Bounds the whole stay in ESTABLISHING: started on entry with the D2 value, stopped on exit,
	''' and advanced only by SMStep.
	''' </summary>
	Private RtsAttESTABLISHING_Timer1 As RtsTimer

	''' <summary>
	''' Current child of ESTABLISHING, reset to NotIn_ESTABLISHING by RtsExitSSOf_ESTABLISHING.
	''' RtsRunToCompletion tests it directly, so a stale value here would let the
	''' OTHER_VERSION_REQUIRED transition fire outside ESTABLISHING.
	''' </summary>
	Private RtsCurrent_ESTABLISHING As RtsS_SCI_EfeS_PrimESTABLISHING_States

	''' <summary>
	''' Held for the whole of each message or timer handling, including the run-to-completion loop,
	''' so that two handlings cannot interleave their state changes.
	''' </summary>
	Private RtsBusy As RtsSemaphore


#End Region

#Region "State machine timers call backs"
	''' <summary>
	''' Shared bridge that SMStep calls when the timer has elapsed; it only forwards to the instance
	''' method, which does the locking.
	''' </summary>
	Private Shared Sub RtsESTABLISHING_Timer1_CallBack(ByRef pInstance As S_SCI_EfeS_Prim)
		pInstance.RtsESTABLISHING_Timer1()
	End Sub

#End Region

#Region "Run to completion function"

	''' <summary>
	''' Fires at most one transition per call, checking candidates in the fixed order below, and
	''' reports through RetValue whether one fired, so callers repeat until it returns False. Every
	''' transition except the initial one is guarded by SenseTrigger, which needs ChangeEventsActive
	''' True. Message and timer handlers call with the default False, so for them only the initial
	''' transition can fire. Changing the order of these blocks changes which transition wins when
	''' several flags are set at once.
	''' </summary>
	Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)

		Dim ThisState As String

		' The nested OTHER_VERSION_REQUIRED state is checked before the ACTIVE-level transitions.
		' A rising T47 (ChgFlg7) leaves ESTABLISHING and enters it again through its default path,
		' which restarts the timer and sends a fresh version check while ACTIVE is neither exited
		' nor re-entered.
		If RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_OTHER_VERSION_REQUIRED Then

			ThisState = "dbc2b1b7-bfe0-471d-96a8-0fee278e94e8"
			' ThisState carries the source state's identifier so that SenseTrigger can refuse the
			' transition if that state was already entered or exited in the current change round.
			If SenseTrigger(ChgFlg7, ChangeEventsActive, ThisState) Then
				RtsExit_ESTABLISHING()
				RtsNotify(Me, NotifyEnum.Transition, "6dd71406-c690-4a8f-9641-9fdd6703c223")
				RtsDefault_ESTABLISHING()
				RetValue = True
				' Returning right after one transition is what limits each call to a single step;
				' the caller's next call sees the new state.
				Exit Sub
			End If
		End If

		' ChgFlg1 is the rising edge of T10. From any child of ACTIVE it returns to
		' REQUESTED_NO_SCP, which raises T6out again.
		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then

			ThisState = "f589d9b0-1cfe-4a0b-9e13-86a8d0898523"
			' RtsExit_ACTIVE also exits the active child and stops the ESTABLISHING timer if it
			' runs, so no timeout can arrive after this transition.
			If SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState) Then
				RtsExit_ACTIVE()
				RtsNotify(Me, NotifyEnum.Transition, "adc1752a-ba4f-4a6e-b0cd-2310f65326a3")
				RtsEnter_REQUESTED_NO_SCP()
				RetValue = True
				Exit Sub
			End If
		End If

		' ChgFlg2 is the rising edge of T20; the close reason is written before Cd_Close_PDI is
		' sent and the machine goes to IMPERMISSIBLE.
		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then

			ThisState = "f589d9b0-1cfe-4a0b-9e13-86a8d0898523"
			If SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState) Then
				RtsExit_ACTIVE()
				RtsNotify(Me, NotifyEnum.Transition, "d6cf83b4-895d-40c5-87ca-b5d1592b6343")
				d60out_PDI_Close_Reason.SetValue("EIL Protocol Error")
				P1inout.SendEvent(New Cd_Close_PDI(CloseReason.ProtocolError))
				RtsEnter_IMPERMISSIBLE()
				RetValue = True
				Exit Sub
			End If
		End If

		' ChgFlg3 is the rising edge of T21, handled like the T20 case but with the formal
		' telegram close reason.
		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then

			ThisState = "f589d9b0-1cfe-4a0b-9e13-86a8d0898523"
			If SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState) Then
				RtsExit_ACTIVE()
				RtsNotify(Me, NotifyEnum.Transition, "71081929-9c4f-4d0b-abb0-9486ac16259a")
				d60out_PDI_Close_Reason.SetValue("EIL Formal Telegram Error")
				P1inout.SendEvent(New Cd_Close_PDI(CloseReason.FormalTelegramError))
				RtsEnter_IMPERMISSIBLE()
				RetValue = True
				Exit Sub
			End If
		End If

		' ChgFlg4 is the rising edge of T22, handled like the T20 case but with the content
		' telegram close reason.
		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then

			ThisState = "f589d9b0-1cfe-4a0b-9e13-86a8d0898523"
			If SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState) Then
				RtsExit_ACTIVE()
				RtsNotify(Me, NotifyEnum.Transition, "8eac55f2-d1cb-48ce-a52e-dc92e84f2516")
				d60out_PDI_Close_Reason.SetValue("EIL Content Telegram Error")
				P1inout.SendEvent(New Cd_Close_PDI(CloseReason.ContentTelegramError))
				RtsEnter_IMPERMISSIBLE()
				RetValue = True
				Exit Sub
			End If
		End If

		' ChgFlg5 is the rising edge of T44: the PDI is released for maintenance and the machine
		' waits in SUSPENDED, from which a Msg_PDI_Available brings it back to ACTIVE.
		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then

			ThisState = "f589d9b0-1cfe-4a0b-9e13-86a8d0898523"
			If SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState) Then
				RtsExit_ACTIVE()
				RtsNotify(Me, NotifyEnum.Transition, "6f1e41d7-89fd-4867-a999-81ae4418cdff")
				P1inout.SendEvent(New Cd_Release_PDI_for_Maintenance())
				RtsEnter_SUSPENDED()
				RetValue = True
				Exit Sub
			End If
		End If

		' ChgFlg6 is the rising edge of T48. Unlike the error branches, the close command is sent
		' before the reason text is written; the machine ends in DISCONNECTED.
		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then

			ThisState = "f589d9b0-1cfe-4a0b-9e13-86a8d0898523"
			If SenseTrigger(ChgFlg6, ChangeEventsActive, ThisState) Then
				RtsExit_ACTIVE()
				RtsNotify(Me, NotifyEnum.Transition, "dfacabaf-2173-4efd-9c97-1641a9c3afde")
				P1inout.SendEvent(New Cd_Close_PDI(CloseReason.NormalClose))
				d60out_PDI_Close_Reason.SetValue("PDI Normal Close")
				RtsEnter_DISCONNECTED()
				RetValue = True
				Exit Sub
			End If
		End If

		' ChgFlg8 also reads T10, like ChgFlg1, ChgFlg12 and ChgFlg18, but each of these guards a
		' different source state, so one T10 edge drives only the transition of the current state.
		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED Then

			ThisState = "40ece123-bc4c-4e07-849a-9cd439d1df20"
			If SenseTrigger(ChgFlg8, ChangeEventsActive, ThisState) Then
				RtsExit_DISCONNECTED()
				RtsNotify(Me, NotifyEnum.Transition, "a28895f3-5920-475f-936b-b9d8550db36d")
				RtsEnter_DISCONNECTED_NO_SCP()
				RetValue = True
				Exit Sub
			End If
		End If

		' ChgFlg9 is the rising edge of T49; from DISCONNECTED it enters ACTIVE through its
		' default path, which sends a version check at once.
		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED Then

			ThisState = "40ece123-bc4c-4e07-849a-9cd439d1df20"
			If SenseTrigger(ChgFlg9, ChangeEventsActive, ThisState) Then
				RtsExit_DISCONNECTED()
				RtsNotify(Me, NotifyEnum.Transition, "4f50c1c4-3294-445a-97a0-01d10572767b")
				RtsDefault_ACTIVE()
				RetValue = True
				Exit Sub
			End If
		End If

		' ChgFlg10 (T49) asks for an SCP connection from DISCONNECTED_NO_SCP by entering
		' REQUESTED_NO_SCP.
		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED_NO_SCP Then

			ThisState = "59a690f6-ad8a-45d0-bdab-1e4be11e336f"
			If SenseTrigger(ChgFlg10, ChangeEventsActive, ThisState) Then
				RtsExit_DISCONNECTED_NO_SCP()
				RtsNotify(Me, NotifyEnum.Transition, "f437e971-05e2-4bea-bfea-42095d550829")
				RtsEnter_REQUESTED_NO_SCP()
				RetValue = True
				Exit Sub
			End If
		End If

		' ChgFlg11 (T5) means the SCP connection came up while disconnected, so the machine moves
		' to DISCONNECTED without requesting a PDI.
		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED_NO_SCP Then

			ThisState = "59a690f6-ad8a-45d0-bdab-1e4be11e336f"
			If SenseTrigger(ChgFlg11, ChangeEventsActive, ThisState) Then
				RtsExit_DISCONNECTED_NO_SCP()
				RtsNotify(Me, NotifyEnum.Transition, "c9ab36eb-8292-445a-a181-2202276d1891")
				RtsEnter_DISCONNECTED()
				RetValue = True
				Exit Sub
			End If
		End If

		' ChgFlg12 (T10) keeps the impermissible condition but records that the SCP connection is
		' gone.
		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE Then

			ThisState = "23d3f36e-104b-4e3c-8de3-ce795184e4b1"
			If SenseTrigger(ChgFlg12, ChangeEventsActive, ThisState) Then
				RtsExit_IMPERMISSIBLE()
				RtsNotify(Me, NotifyEnum.Transition, "ebf11713-f57a-4f34-b1b1-68a9ea479095")
				RtsEnter_IMPERMISSIBLE_NO_SCP()
				RetValue = True
				Exit Sub
			End If
		End If

		' ChgFlg13 is the rising edge of T45; it clears the impermissible condition by entering
		' ACTIVE through its default path.
		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE Then

			ThisState = "23d3f36e-104b-4e3c-8de3-ce795184e4b1"
			If SenseTrigger(ChgFlg13, ChangeEventsActive, ThisState) Then
				RtsExit_IMPERMISSIBLE()
				RtsNotify(Me, NotifyEnum.Transition, "c8a1d204-f130-4e77-bee4-bbe096c98cba")
				RtsDefault_ACTIVE()
				RetValue = True
				Exit Sub
			End If
		End If

		' ChgFlg14 (T45) clears the impermissible condition while no SCP connection exists, so a
		' new connection is requested.
		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE_NO_SCP Then

			ThisState = "b8180ee0-f815-4867-bb62-832cd4094618"
			If SenseTrigger(ChgFlg14, ChangeEventsActive, ThisState) Then
				RtsExit_IMPERMISSIBLE_NO_SCP()
				RtsNotify(Me, NotifyEnum.Transition, "e337cf1a-f39e-440b-a3f9-56b3a185257c")
				RtsEnter_REQUESTED_NO_SCP()
				RetValue = True
				Exit Sub
			End If
		End If

		' ChgFlg15 (T5) returns to IMPERMISSIBLE once the SCP connection is back.
		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE_NO_SCP Then

			ThisState = "b8180ee0-f815-4867-bb62-832cd4094618"
			If SenseTrigger(ChgFlg15, ChangeEventsActive, ThisState) Then
				RtsExit_IMPERMISSIBLE_NO_SCP()
				RtsNotify(Me, NotifyEnum.Transition, "bf5be094-bbfa-4bc4-ab35-47e9088fc94d")
				RtsEnter_IMPERMISSIBLE()
				RetValue = True
				Exit Sub
			End If
		End If

		' Initial transition: the only one not guarded by SenseTrigger. It runs once after
		' SMGInitialize, since it leaves the NotIn state; the paired enter/exit notifications
		' stand for the initial pseudo-state.
		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_NotIn_S_SCI_EfeS_Prim Then
			ThisState = "25a121d1-a36d-4cc8-afe9-d2cf634e7b8f"
			RtsNotify(Me, NotifyEnum.EnterState, "25a121d1-a36d-4cc8-afe9-d2cf634e7b8f")
			RtsNotify(Me, NotifyEnum.ExitState, "25a121d1-a36d-4cc8-afe9-d2cf634e7b8f")
			RtsNotify(Me, NotifyEnum.Transition, "813630cc-a126-4adb-8011-6ae755533327")
			cOp1_init()
			RtsEnter_DISCONNECTED_NO_SCP()
			RetValue = True
			Exit Sub
		End If

		' ChgFlg16 (T48) withdraws the connection request and returns to DISCONNECTED_NO_SCP.
		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_REQUESTED_NO_SCP Then

			ThisState = "a598dff8-2813-4044-91cf-7925354bb8c6"
			If SenseTrigger(ChgFlg16, ChangeEventsActive, ThisState) Then
				RtsExit_REQUESTED_NO_SCP()
				RtsNotify(Me, NotifyEnum.Transition, "edf1b7ca-c6d5-4c30-9fe4-5b12b2e5c947")
				RtsEnter_DISCONNECTED_NO_SCP()
				RetValue = True
				Exit Sub
			End If
		End If

		' ChgFlg17 (T5) means the requested SCP connection exists, so ACTIVE is entered by
		' default: ESTABLISHING starts, its timer runs and a version check is sent.
		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_REQUESTED_NO_SCP Then

			ThisState = "a598dff8-2813-4044-91cf-7925354bb8c6"
			If SenseTrigger(ChgFlg17, ChangeEventsActive, ThisState) Then
				RtsExit_REQUESTED_NO_SCP()
				RtsNotify(Me, NotifyEnum.Transition, "5a624c8a-62bd-4ccc-b059-7bdcf9f000ce")
				RtsDefault_ACTIVE()
				RetValue = True
				Exit Sub
			End If
		End If

		' ChgFlg18 (T10) leaves SUSPENDED for REQUESTED_NO_SCP.
		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_SUSPENDED Then

			ThisState = "b611af78-b8d5-4a88-b90a-84b47baabee5"
			If SenseTrigger(ChgFlg18, ChangeEventsActive, ThisState) Then
				RtsExit_SUSPENDED()
				RtsNotify(Me, NotifyEnum.Transition, "2e0fc8a2-818b-40d6-91c5-b15609fda445")
				RtsEnter_REQUESTED_NO_SCP()
				RetValue = True
				Exit Sub
			End If
		End If

		' ChgFlg19 (T48) leaves SUSPENDED for DISCONNECTED without sending any close command.
		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_SUSPENDED Then

			ThisState = "b611af78-b8d5-4a88-b90a-84b47baabee5"
			If SenseTrigger(ChgFlg19, ChangeEventsActive, ThisState) Then
				RtsExit_SUSPENDED()
				RtsNotify(Me, NotifyEnum.Transition, "254da337-b7a6-4bef-b3bd-786b02e6678e")
				RtsEnter_DISCONNECTED()
				RetValue = True
				Exit Sub
			End If
		End If

		' No candidate applied, which ends the caller's loop.
		RetValue = False
	End Sub
#End Region

#Region "State machine initialization and termination"
	Const TickDivider As Single = 0.05
	''' <summary>
	''' Latest simulation time handed in by SMStep; used as the start time whenever the ESTABLISHING
	''' timer is started.
	''' </summary>
	Dim CurrentTime As Time
	''' <summary>
	''' Pipe-separated identifiers of states entered or exited since the last reset. RunChangeEvents
	''' clears it before each change round, and SenseTrigger refuses transitions out of any state
	''' listed here. Example: in DISCONNECTED with T10 and T49 rising together, ChgFlg8 moves to
	''' DISCONNECTED_NO_SCP and lists it. ChgFlg10 from the same T49 edge is then refused, so the
	''' round stops there instead of chaining on into REQUESTED_NO_SCP.
	''' </summary>
	Dim OperatedStates As String = ""
	''' <summary>
	''' False until the first SMQueueStep has run the initial transition.
	''' </summary>
	Dim SMStarted As Boolean
	''' <summary>
	''' Prepares the machine but does not run the initial transition, which waits for the first
	''' SMQueueStep. It must come before any dispatch or step: until the three state fields are set
	''' to their NotIn values they hold 0, which the enums map to ACTIVE, ESTABLISHING and
	''' WAITING_FOR_VERSION_CHECK.
	''' </summary>
	Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
		Dim RetValue As Boolean
		SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")

		SimInitialize()

  		CurrentTime = New Time
		' Registers the inject, get and set callbacks below so that the framework can query or
		' change this instance's state fields by name.
		RtsNotifySynchronous(Me, NotifyEnum.Register, "12a3fc7b-e1a9-4000-a330-e34983cb84c8", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)

		RtsCreateSemaphore(RtsBusy)
		' The lock is held during setup so that no handling can start on a half-built machine.
		RtsLock(RtsBusy)

		' The timer is created here once and reused on every entry to ESTABLISHING.
		RtsCreateTimer(RtsAttESTABLISHING_Timer1)


		RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_NotIn_S_SCI_EfeS_Prim

		RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_NotIn_ACTIVE

		RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_NotIn_ESTABLISHING

		RtsUnlock(RtsBusy)

	End Sub

	''' <summary>
	''' Only unregisters from the notification framework; the timer and state fields are left as
	''' they are.
	''' </summary>
	Public Sub SMGTerminate()

		RtsUnregister(Me)

	End Sub

#End Region

#Region "Running Change Events"

	''' <summary>
	''' Sets only the top-level state; it leaves RtsCurrent_ACTIVE untouched. That is why callers go
	''' through RtsDefault_ACTIVE, which follows with RtsDefault_ESTABLISHING to select a child.
	''' </summary>
	Private Sub RtsEnter_ACTIVE()

		' The trailing "|" is written with each identifier so that the Contains checks here and in
		' SenseTrigger match whole entries, and the check keeps each identifier at most once per
		' round.
		If OperatedStates.Contains("f589d9b0-1cfe-4a0b-9e13-86a8d0898523|") = False Then
			OperatedStates += "f589d9b0-1cfe-4a0b-9e13-86a8d0898523|"
		End If

		RtsNotify(Me, NotifyEnum.EnterState, "f589d9b0-1cfe-4a0b-9e13-86a8d0898523")
		SimCore.EnterState("f589d9b0-1cfe-4a0b-9e13-86a8d0898523", "ACTIVE")

		RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE

	End Sub

	''' <summary>
	''' Each top-level entry method below follows the same order: record the state, notify, report
	''' the path to SimCore, set the state field, then publish the state name on d50out.
	''' </summary>
	Private Sub RtsEnter_DISCONNECTED()

		If OperatedStates.Contains("40ece123-bc4c-4e07-849a-9cd439d1df20|") = False Then
			OperatedStates += "40ece123-bc4c-4e07-849a-9cd439d1df20|"
		End If

		RtsNotify(Me, NotifyEnum.EnterState, "40ece123-bc4c-4e07-849a-9cd439d1df20")
		SimCore.EnterState("40ece123-bc4c-4e07-849a-9cd439d1df20", "DISCONNECTED")

		RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED

		d50out_PDI_Connection_State.SetValue("DISCONNECTED")
	End Sub

	Private Sub RtsEnter_DISCONNECTED_NO_SCP()

		If OperatedStates.Contains("59a690f6-ad8a-45d0-bdab-1e4be11e336f|") = False Then
			OperatedStates += "59a690f6-ad8a-45d0-bdab-1e4be11e336f|"
		End If

		RtsNotify(Me, NotifyEnum.EnterState, "59a690f6-ad8a-45d0-bdab-1e4be11e336f")
		SimCore.EnterState("59a690f6-ad8a-45d0-bdab-1e4be11e336f", "DISCONNECTED_NO_SCP")

		RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED_NO_SCP

		d50out_PDI_Connection_State.SetValue("DISCONNECTED_NO_SCP")
	End Sub

	Private Sub RtsEnter_IMPERMISSIBLE()

		If OperatedStates.Contains("23d3f36e-104b-4e3c-8de3-ce795184e4b1|") = False Then
			OperatedStates += "23d3f36e-104b-4e3c-8de3-ce795184e4b1|"
		End If

		RtsNotify(Me, NotifyEnum.EnterState, "23d3f36e-104b-4e3c-8de3-ce795184e4b1")
		SimCore.EnterState("23d3f36e-104b-4e3c-8de3-ce795184e4b1", "IMPERMISSIBLE")

		RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE

		d50out_PDI_Connection_State.SetValue("IMPERMISSIBLE")
	End Sub

	Private Sub RtsEnter_IMPERMISSIBLE_NO_SCP()

		If OperatedStates.Contains("b8180ee0-f815-4867-bb62-832cd4094618|") = False Then
			OperatedStates += "b8180ee0-f815-4867-bb62-832cd4094618|"
		End If

		RtsNotify(Me, NotifyEnum.EnterState, "b8180ee0-f815-4867-bb62-832cd4094618")
		SimCore.EnterState("b8180ee0-f815-4867-bb62-832cd4094618", "IMPERMISSIBLE_NO_SCP")

		RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE_NO_SCP

		d50out_PDI_Connection_State.SetValue("IMPERMISSIBLE_NO_SCP")
	End Sub

	''' <summary>
	''' Besides publishing the state, this entry raises T6out, so every path into REQUESTED_NO_SCP
	''' requests an SCP connection again.
	''' </summary>
	Private Sub RtsEnter_REQUESTED_NO_SCP()

		If OperatedStates.Contains("a598dff8-2813-4044-91cf-7925354bb8c6|") = False Then
			OperatedStates += "a598dff8-2813-4044-91cf-7925354bb8c6|"
		End If

		RtsNotify(Me, NotifyEnum.EnterState, "a598dff8-2813-4044-91cf-7925354bb8c6")
		SimCore.EnterState("a598dff8-2813-4044-91cf-7925354bb8c6", "REQUESTED_NO_SCP")

		RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_REQUESTED_NO_SCP

		d50out_PDI_Connection_State.SetValue("REQUESTED_NO_SCP")

		T6out_Establish_SCP_Connection.SetValue(True)

	End Sub

	Private Sub RtsEnter_SUSPENDED()

		If OperatedStates.Contains("b611af78-b8d5-4a88-b90a-84b47baabee5|") = False Then
			OperatedStates += "b611af78-b8d5-4a88-b90a-84b47baabee5|"
		End If

		RtsNotify(Me, NotifyEnum.EnterState, "b611af78-b8d5-4a88-b90a-84b47baabee5")
		SimCore.EnterState("b611af78-b8d5-4a88-b90a-84b47baabee5", "SUSPENDED")

		RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_SUSPENDED

		d50out_PDI_Connection_State.SetValue("SUSPENDED")

	End Sub

	''' <summary>
	''' Starts the timer that bounds the whole ESTABLISHING stay. Moving between its children does
	''' not restart it; only leaving ESTABLISHING stops it. A latched D2 of 5000 therefore gives the
	''' version check, initialisation and status reception 5000 in total before the timeout branch
	''' fires.
	''' </summary>
	Private Sub RtsEnter_ESTABLISHING()

		If OperatedStates.Contains("bdcc7435-7f33-4928-ae06-59dfc65451ee|") = False Then
			OperatedStates += "bdcc7435-7f33-4928-ae06-59dfc65451ee|"
		End If

		RtsNotify(Me, NotifyEnum.EnterState, "bdcc7435-7f33-4928-ae06-59dfc65451ee")
		SimCore.EnterState("bdcc7435-7f33-4928-ae06-59dfc65451ee", "ACTIVE::ESTABLISHING")

		RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING

		RtsStartTimer(RtsAttESTABLISHING_Timer1, D2in_Con_tmax_PDI_Connection.GetLatchedValue, CurrentTime)

	End Sub

	''' <summary>
	''' Reached only from RECEIVING_STATUS after ESTABLISHING was exited, so the timer is already
	''' stopped while the machine stays here.
	''' </summary>
	Private Sub RtsEnter_ESTABLISHED()

		If OperatedStates.Contains("b9b274ca-51f6-4d04-b575-d606028484e7|") = False Then
			OperatedStates += "b9b274ca-51f6-4d04-b575-d606028484e7|"
		End If

		RtsNotify(Me, NotifyEnum.EnterState, "b9b274ca-51f6-4d04-b575-d606028484e7")
		SimCore.EnterState("b9b274ca-51f6-4d04-b575-d606028484e7", "ACTIVE::ESTABLISHED")

		RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHED

		d50out_PDI_Connection_State.SetValue("ESTABLISHED")

	End Sub

	''' <summary>
	''' Entered from RtsDefault_ESTABLISHING right after the version check command is sent, so the
	''' reply message has a state waiting for it.
	''' </summary>
	Private Sub RtsEnter_WAITING_FOR_VERSION_CHECK()

		If OperatedStates.Contains("9a914b97-6ed7-4a6d-8a4d-610d8bb245d0|") = False Then
			OperatedStates += "9a914b97-6ed7-4a6d-8a4d-610d8bb245d0|"
		End If

		RtsNotify(Me, NotifyEnum.EnterState, "9a914b97-6ed7-4a6d-8a4d-610d8bb245d0")
		SimCore.EnterState("9a914b97-6ed7-4a6d-8a4d-610d8bb245d0", "ACTIVE::ESTABLISHING::WAITING_FOR_VERSION_CHECK")

		RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_VERSION_CHECK

		d50out_PDI_Connection_State.SetValue("WAITING_FOR_VERSION_CHECK")
	End Sub

	Private Sub RtsEnter_WAITING_FOR_INITIALISATION()

		If OperatedStates.Contains("ef441dfe-7565-4ca3-97e8-94ecc3b3b025|") = False Then
			OperatedStates += "ef441dfe-7565-4ca3-97e8-94ecc3b3b025|"
		End If

		RtsNotify(Me, NotifyEnum.EnterState, "ef441dfe-7565-4ca3-97e8-94ecc3b3b025")
		SimCore.EnterState("ef441dfe-7565-4ca3-97e8-94ecc3b3b025", "ACTIVE::ESTABLISHING::WAITING_FOR_INITIALISATION")

		RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_INITIALISATION

		d50out_PDI_Connection_State.SetValue("WAITING_FOR_INITIALISATION")

	End Sub

	Private Sub RtsEnter_RECEIVING_STATUS()

		If OperatedStates.Contains("f9fbd6fa-9c83-489f-8748-0aa539878f54|") = False Then
			OperatedStates += "f9fbd6fa-9c83-489f-8748-0aa539878f54|"
		End If

		RtsNotify(Me, NotifyEnum.EnterState, "f9fbd6fa-9c83-489f-8748-0aa539878f54")
		SimCore.EnterState("f9fbd6fa-9c83-489f-8748-0aa539878f54", "ACTIVE::ESTABLISHING::RECEIVING_STATUS")

		RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_RECEIVING_STATUS

		d50out_PDI_Connection_State.SetValue("RECEIVING_STATUS")

	End Sub

	''' <summary>
	''' Entered after Cd_Close_PDI with OtherVersionRequired. It stays inside ESTABLISHING with the
	''' timer still running, so either a T47 edge or the timeout leaves it.
	''' </summary>
	Private Sub RtsEnter_OTHER_VERSION_REQUIRED()

		If OperatedStates.Contains("dbc2b1b7-bfe0-471d-96a8-0fee278e94e8|") = False Then
			OperatedStates += "dbc2b1b7-bfe0-471d-96a8-0fee278e94e8|"
		End If

		RtsNotify(Me, NotifyEnum.EnterState, "dbc2b1b7-bfe0-471d-96a8-0fee278e94e8")
		SimCore.EnterState("dbc2b1b7-bfe0-471d-96a8-0fee278e94e8", "ACTIVE::ESTABLISHING::OTHER_VERSION_REQUIRED")

		RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_OTHER_VERSION_REQUIRED

		d50out_PDI_Connection_State.SetValue("OTHER_VERSION_REQUIRED")

	End Sub

	''' <summary>
	''' The guard makes exit idempotent: a call when ACTIVE is not current does nothing. The ACTIVE
	''' exit is notified before its children's exits, and the top-level field is not reset here; the
	''' following Enter call overwrites it.
	''' </summary>
	Private Sub RtsExit_ACTIVE()

		If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE) Then

			RtsNotify(Me, NotifyEnum.ExitState, "f589d9b0-1cfe-4a0b-9e13-86a8d0898523")

			RtsExitSSOf_ACTIVE()

		End If

	End Sub

	''' <summary>
	''' The leaf exits below differ only in the state they guard on; each notifies and records the
	''' state so that SenseTrigger will not fire another transition out of it in the same round.
	''' </summary>
	Private Sub RtsExit_DISCONNECTED()

		If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED) Then

			RtsNotify(Me, NotifyEnum.ExitState, "40ece123-bc4c-4e07-849a-9cd439d1df20")

			RtsExitSSOf_DISCONNECTED()

		End If

	End Sub

	Private Sub RtsExit_DISCONNECTED_NO_SCP()

		If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_DISCONNECTED_NO_SCP) Then

			RtsNotify(Me, NotifyEnum.ExitState, "59a690f6-ad8a-45d0-bdab-1e4be11e336f")

			RtsExitSSOf_DISCONNECTED_NO_SCP()

		End If

	End Sub

	Private Sub RtsExit_IMPERMISSIBLE()

		If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE) Then

			RtsNotify(Me, NotifyEnum.ExitState, "23d3f36e-104b-4e3c-8de3-ce795184e4b1")

			RtsExitSSOf_IMPERMISSIBLE()

		End If

	End Sub

	Private Sub RtsExit_IMPERMISSIBLE_NO_SCP()

		If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE_NO_SCP) Then

			RtsNotify(Me, NotifyEnum.ExitState, "b8180ee0-f815-4867-bb62-832cd4094618")

			RtsExitSSOf_IMPERMISSIBLE_NO_SCP()

		End If

	End Sub

	Private Sub RtsExit_REQUESTED_NO_SCP()

		If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_REQUESTED_NO_SCP) Then

			RtsNotify(Me, NotifyEnum.ExitState, "a598dff8-2813-4044-91cf-7925354bb8c6")

			RtsExitSSOf_REQUESTED_NO_SCP()

		End If

	End Sub

	Private Sub RtsExit_SUSPENDED()

		If (RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_SUSPENDED) Then

			RtsNotify(Me, NotifyEnum.ExitState, "b611af78-b8d5-4a88-b90a-84b47baabee5")

			RtsExitSSOf_SUSPENDED()

		End If

	End Sub

	''' <summary>
	''' Exits the active child first, then stops the timer, so any path that leaves ESTABLISHING,
	''' whether by timeout, completion or exiting ACTIVE, cancels the pending timeout.
	''' </summary>
	Private Sub RtsExit_ESTABLISHING()

		If (RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING) Then

			RtsNotify(Me, NotifyEnum.ExitState, "bdcc7435-7f33-4928-ae06-59dfc65451ee")

			RtsExitSSOf_ESTABLISHING()

			RtsStopTimer(RtsAttESTABLISHING_Timer1)

		End If

	End Sub

	Private Sub RtsExit_ESTABLISHED()

		If (RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHED) Then

			RtsNotify(Me, NotifyEnum.ExitState, "b9b274ca-51f6-4d04-b575-d606028484e7")

			RtsExitSSOf_ESTABLISHED()

		End If

	End Sub

	''' <summary>
	''' Only the WAITING_FOR_VERSION_CHECK exit is written without blank lines; it works the same
	''' way as its siblings.
	''' </summary>
	Private Sub RtsExit_WAITING_FOR_VERSION_CHECK()

		If (RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_VERSION_CHECK) Then
			RtsNotify(Me, NotifyEnum.ExitState, "9a914b97-6ed7-4a6d-8a4d-610d8bb245d0")
			RtsExitSSOf_WAITING_FOR_VERSION_CHECK()
		End If

	End Sub

	Private Sub RtsExit_WAITING_FOR_INITIALISATION()

		If (RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_INITIALISATION) Then

			RtsNotify(Me, NotifyEnum.ExitState, "ef441dfe-7565-4ca3-97e8-94ecc3b3b025")

			RtsExitSSOf_WAITING_FOR_INITIALISATION()

		End If

	End Sub

	Private Sub RtsExit_RECEIVING_STATUS()

		If (RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_RECEIVING_STATUS) Then

			RtsNotify(Me, NotifyEnum.ExitState, "f9fbd6fa-9c83-489f-8748-0aa539878f54")

			RtsExitSSOf_RECEIVING_STATUS()

		End If

	End Sub

	Private Sub RtsExit_OTHER_VERSION_REQUIRED()

		If (RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_OTHER_VERSION_REQUIRED) Then

			RtsNotify(Me, NotifyEnum.ExitState, "dbc2b1b7-bfe0-471d-96a8-0fee278e94e8")

			RtsExitSSOf_OTHER_VERSION_REQUIRED()

		End If

	End Sub

	''' <summary>
	''' Default entry into ACTIVE: notifies the initial pseudo-state, enters ACTIVE, then defaults
	''' into ESTABLISHING. Every entry into ACTIVE from another top-level state goes this way, so
	''' each one sends a new version check.
	''' </summary>
	Private Sub RtsDefault_ACTIVE()

		RtsNotify(Me, NotifyEnum.EnterState, "d05ef1d3-8a6e-4d0a-8757-6cea24b4ce1a")
		RtsNotify(Me, NotifyEnum.ExitState, "d05ef1d3-8a6e-4d0a-8757-6cea24b4ce1a")
		RtsEnter_ACTIVE()

		RtsNotify(Me, NotifyEnum.Transition, "48221f5b-f49a-4e9d-8649-858a1ea4c24c")

		RtsDefault_ESTABLISHING()

	End Sub

	''' <summary>
	''' Default entry into ESTABLISHING, shared by the entry into ACTIVE, the timeout branch and the
	''' T47 transition. ESTABLISHING is entered first so the timer runs before the command goes out;
	''' the version check is sent with the current D3 value before WAITING_FOR_VERSION_CHECK is
	''' entered.
	''' </summary>
	Private Sub RtsDefault_ESTABLISHING()

		RtsNotify(Me, NotifyEnum.EnterState, "c9551e30-1655-4f5b-965e-7615f08937ba")
		RtsNotify(Me, NotifyEnum.ExitState, "c9551e30-1655-4f5b-965e-7615f08937ba")
		RtsEnter_ESTABLISHING()

		RtsNotify(Me, NotifyEnum.Transition, "aae77615-89f3-41c3-8a73-9a17e4435ddf")

		P1inout.SendEvent(New Cd_PDI_Version_Check(D3in_Con_PDI_Version.GetLatchedValue))

		RtsEnter_WAITING_FOR_VERSION_CHECK()

	End Sub

#End Region


#Region "State Machine GetAttribute, SetAttribute and Inject methods"
	''' <summary>
	''' Injected events are accepted but ignore their arguments; RetValue is returned as the caller
	''' passed it in.
	''' </summary>
	Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As S_SCI_EfeS_Prim)

	End Sub

	''' <summary>
	''' Answers attribute reads by name. Each state field is converted to text through
	''' TypeConverter, the "$" names return fixed identifiers or the attribute list, and an unknown
	''' name leaves Value as passed and returns 0. Each field test appears twice; the second call
	''' repeats the first, so a read yields the same text and error code as one test would.
	''' </summary>
	Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As S_SCI_EfeS_Prim)
		Dim PError As Integer


		If Name = "RtsCurrent_S_SCI_EfeS_Prim" Then
			PError = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_EfeS_Prim, "RtsS_SCI_EfeS_Prim_States")
		End If
		If Name = "RtsCurrent_ACTIVE" Then
			PError = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_ACTIVE, "RtsS_SCI_EfeS_PrimACTIVE_States")
		End If
		If Name = "RtsCurrent_ESTABLISHING" Then
			PError = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_ESTABLISHING, "RtsS_SCI_EfeS_PrimESTABLISHING_States")
		End If
		If Name = "RtsBusy" Then
			PError = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
		End If
		If Name = "RtsCurrent_S_SCI_EfeS_Prim" Then
			PError = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_EfeS_Prim, "RtsS_SCI_EfeS_Prim_States")
		End If
		If Name = "RtsCurrent_ACTIVE" Then
			PError = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_ACTIVE, "RtsS_SCI_EfeS_PrimACTIVE_States")
		End If
		If Name = "RtsCurrent_ESTABLISHING" Then
			PError = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_ESTABLISHING, "RtsS_SCI_EfeS_PrimESTABLISHING_States")
		End If
		If Name = "RtsBusy" Then
			PError = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
		End If

		If Name = "$ClassID" Then
			Value = "12a3fc7b-e1a9-4000-a330-e34983cb84c8"
		End If
		If Name = "$Model" Then
			Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
		End If
		' The list is the count text "8" followed by each name after a "|", in the order shown.
		If Name = "$AttributeNames" Then
			Value = "8"
			Value = Value & "|" & "RtsCurrent_S_SCI_EfeS_Prim"
			Value = Value & "|" & "RtsCurrent_ACTIVE"
			Value = Value & "|" & "RtsCurrent_ESTABLISHING"
			Value = Value & "|" & "RtsBusy"
			Value = Value & "|" & "RtsCurrent_S_SCI_EfeS_Prim"
			Value = Value & "|" & "RtsCurrent_ACTIVE"
			Value = Value & "|" & "RtsCurrent_ESTABLISHING"
			Value = Value & "|" & "RtsBusy"
		End If

		RetValue = PError
		Exit Sub
	End Sub

	''' <summary>
	''' Writes a state field straight from text. It bypasses every entry and exit action, so no
	''' notification is sent, no output is set and the timer is neither started nor stopped. An
	''' unknown name changes nothing and returns 0.
	''' </summary>
	Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As S_SCI_EfeS_Prim)
		Dim PError As Integer

		If Name = "RtsCurrent_S_SCI_EfeS_Prim" Then
			PError = TypeConverter.ConvertFromString(pInstance.RtsCurrent_S_SCI_EfeS_Prim, Value, "RtsS_SCI_EfeS_Prim_States", GetType(RtsS_SCI_EfeS_Prim_States))
		End If
		If Name = "RtsCurrent_ACTIVE" Then
			PError = TypeConverter.ConvertFromString(pInstance.RtsCurrent_ACTIVE, Value, "RtsS_SCI_EfeS_PrimACTIVE_States", GetType(RtsS_SCI_EfeS_PrimACTIVE_States))
		End If
		If Name = "RtsCurrent_ESTABLISHING" Then
			PError = TypeConverter.ConvertFromString(pInstance.RtsCurrent_ESTABLISHING, Value, "RtsS_SCI_EfeS_PrimESTABLISHING_States", GetType(RtsS_SCI_EfeS_PrimESTABLISHING_States))
		End If
		If Name = "RtsBusy" Then
			PError = TypeConverter.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))
		End If

		RetValue = PError
		Exit Sub
	End Sub

#End Region

#Region "State machine input methods"


#Region "Msg_PDI_Not_Available (Async.)"

	''' <summary>
	''' The public message methods below all follow one pattern: take RtsBusy, let the *_In_* chain
	''' try the message from the outermost state inward, then loop RtsRunToCompletion. The handler's
	''' RetValue is overwritten with True so that the loop always runs at least once, even when the
	''' message was ignored.
	''' </summary>
	Public Sub RtsMsg_PDI_Not_Available()
		Dim RetValue As Boolean

		RtsLock(RtsBusy)


		' Drops the message unless the machine is in ACTIVE; from any child of ACTIVE it goes to
		' SUSPENDED.
		RtsMsg_PDI_Not_Available_In_S_SCI_EfeS_Prim(RetValue)

		RetValue = True
      
		While RetValue
			' Called without change events, so this loop can fire only the initial transition; a
			' message arriving before the first SMQueueStep would therefore also perform it.
			RtsRunToCompletion(RetValue)
		End While


		RtsUnlock(RtsBusy)
	End Sub

#End Region

#Region "Msg_Reset_PDI (Async.)"

	''' <summary>
	''' The reset reason decides the close reason text; reasons other than the three handled ones
	''' change nothing.
	''' </summary>
	Public Sub RtsMsg_Reset_PDI(ByVal ReportedResetReason As ResetReason)
		Dim RetValue As Boolean

		RtsLock(RtsBusy)


		RtsMsg_Reset_PDI_In_S_SCI_EfeS_Prim(RetValue, ReportedResetReason)

		RetValue = True
      
		While RetValue
			RtsRunToCompletion(RetValue)
		End While


		RtsUnlock(RtsBusy)
	End Sub

#End Region

#Region "State machine timer input methods"
	''' <summary>
	''' Stops the timer before taking the lock, so a timeout is handled only once even though SMStep
	''' has also stopped it.
	''' </summary>
	Private Sub RtsESTABLISHING_Timer1()
		Dim RetValue As Boolean

		RtsStopTimer(RtsAttESTABLISHING_Timer1)

		RtsLock(RtsBusy)

		RtsESTABLISHING_Timer1_In_S_SCI_EfeS_Prim(RetValue)

		RetValue = True
		While RetValue
			RtsRunToCompletion(RetValue)
		End While

		RtsUnlock(RtsBusy)

	End Sub

#End Region

#Region "Msg_PDI_Version_Check (Async.)"

	''' <summary>
	''' The three strings are passed unchanged down to the WAITING_FOR_VERSION_CHECK handler, which
	''' alone inspects them.
	''' </summary>
	Public Sub RtsMsg_PDI_Version_Check(ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)
		Dim RetValue As Boolean

		RtsLock(RtsBusy)


		RtsMsg_PDI_Version_Check_In_S_SCI_EfeS_Prim(RetValue, Result, ChecksumData, PDIVersion)

		RetValue = True
      
		While RetValue
			RtsRunToCompletion(RetValue)
		End While


		RtsUnlock(RtsBusy)
	End Sub

#End Region

#Region "Msg_Start_Initialisation (Async.)"

	''' <summary>
	''' Acted on only in WAITING_FOR_INITIALISATION, where it moves to RECEIVING_STATUS.
	''' </summary>
	Public Sub RtsMsg_Start_Initialisation()
		Dim RetValue As Boolean

		RtsLock(RtsBusy)


		RtsMsg_Start_Initialisation_In_S_SCI_EfeS_Prim(RetValue)

		RetValue = True
      
		While RetValue
			RtsRunToCompletion(RetValue)
		End While


		RtsUnlock(RtsBusy)
	End Sub

#End Region

#Region "Msg_Initialisation_Completed (Async.)"

	''' <summary>
	''' Acted on only in RECEIVING_STATUS, where it ends ESTABLISHING and enters ESTABLISHED.
	''' </summary>
	Public Sub RtsMsg_Initialisation_Completed()
		Dim RetValue As Boolean

		RtsLock(RtsBusy)


		RtsMsg_Initialisation_Completed_In_S_SCI_EfeS_Prim(RetValue)

		RetValue = True
      
		While RetValue
			RtsRunToCompletion(RetValue)
		End While


		RtsUnlock(RtsBusy)
	End Sub

#End Region

#Region "Msg_PDI_Available (Async.)"

	''' <summary>
	''' Acted on only in SUSPENDED, where it re-enters ACTIVE by default and so starts a new version
	''' check.
	''' </summary>
	Public Sub RtsMsg_PDI_Available()
		Dim RetValue As Boolean

		RtsLock(RtsBusy)


		RtsMsg_PDI_Available_In_S_SCI_EfeS_Prim(RetValue)

		RetValue = True
      
		While RetValue
			RtsRunToCompletion(RetValue)
		End While


		RtsUnlock(RtsBusy)
	End Sub

#End Region


#End Region


#Region "State machine private receiving methods"

#Region "Msg_PDI_Not_Available (Deferred to S_SCI_EfeS_Prim.)"

	''' <summary>
	''' Handles the message at the top level, so it applies in any child of ACTIVE, including
	''' ESTABLISHED.
	''' </summary>
	Private Sub RtsMsg_PDI_Not_Available_In_S_SCI_EfeS_Prim(ByRef RetValue As Boolean)


		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then
			'Deferred to S_SCI_EfeS_Prim.
			RtsExit_ACTIVE()
			RtsNotify(Me, NotifyEnum.Transition, "1769486e-8dec-440d-970d-ced760daccd5")
			RtsEnter_SUSPENDED()
			RetValue = True
		Else
			RetValue = False


		End If

	End Sub

#End Region

#Region "Msg_Reset_PDI (Deferred to S_SCI_EfeS_Prim.)"

	''' <summary>
	''' Handles the reset at the top level in any child of ACTIVE. Unlike the port-triggered errors
	''' in RtsRunToCompletion, these branches set an "EfeS" close reason and enter IMPERMISSIBLE
	''' without sending Cd_Close_PDI. Any other reason, or any other state, returns False and leaves
	''' everything unchanged.
	''' </summary>
	Private Sub RtsMsg_Reset_PDI_In_S_SCI_EfeS_Prim(ByRef RetValue As Boolean, ByVal ReportedResetReason As ResetReason)


		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then
			'Deferred to S_SCI_EfeS_Prim.
			If ReportedResetReason = ResetReason.ProtocolError Then
				RtsExit_ACTIVE()
				RtsNotify(Me, NotifyEnum.Transition, "b99b4baa-7bbc-4949-900e-872eb7f1eca7")
				d60out_PDI_Close_Reason.SetValue("EfeS Protocol Error")
				RtsEnter_IMPERMISSIBLE()
				RetValue = True
				Exit Sub
			ElseIf ReportedResetReason = ResetReason.ContentTelegramError Then
				RtsExit_ACTIVE()
				RtsNotify(Me, NotifyEnum.Transition, "963f76cf-4d57-4042-8097-0c1849d6485d")
				d60out_PDI_Close_Reason.SetValue("EfeS Content Telegram Error")
				RtsEnter_IMPERMISSIBLE()
				RetValue = True
				Exit Sub
			ElseIf ReportedResetReason = ResetReason.FormalTelegramError Then
				RtsExit_ACTIVE()
				RtsNotify(Me, NotifyEnum.Transition, "a4d3ad5f-71de-4207-9c75-3cc0dd35fddf")
				d60out_PDI_Close_Reason.SetValue("EfeS Formal Telegram Error")
				RtsEnter_IMPERMISSIBLE()
				RetValue = True
				Exit Sub
			End If

		End If

		RetValue = False


	End Sub

#End Region

#Region "State machine timer actions"
	''' <summary>
	''' First link of the timer chain: outside ACTIVE the timeout is ignored.
	''' </summary>
	Private Sub RtsESTABLISHING_Timer1_In_S_SCI_EfeS_Prim(ByRef RetValue As Boolean)


		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then
			'Deferred to S_SCI_EfeS_Prim.
			RtsESTABLISHING_Timer1_In_ACTIVE(RetValue)

			' The empty Then branch keeps RetValue False as the inner handler left it; only the
			' handled case is confirmed with True.
			If (Not RetValue) Then

			Else
				RetValue = True
				Exit Sub
			End If
		Else
			RetValue = False


		End If
	End Sub

	''' <summary>
	''' Acts only while ESTABLISHING is current; a timeout that reaches ESTABLISHED is ignored.
	''' ACTIVE is not exited: ESTABLISHING is left (stopping the timer), the close command and
	''' reason are issued, and ESTABLISHING is re-entered by default. That restarts the timer with
	''' the current D2 value and sends a new version check.
	''' </summary>
	Private Sub RtsESTABLISHING_Timer1_In_ACTIVE(ByRef RetValue As Boolean)


		If RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING Then
			'Deferred to ESTABLISHING.
			RtsExit_ESTABLISHING()
			RtsNotify(Me, NotifyEnum.Transition, "e877ba8d-36f2-40d7-b76e-a3d62c4d352e")
			P1inout.SendEvent(New Cd_Close_PDI(CloseReason.Timeout))
			d60out_PDI_Close_Reason.SetValue("PDI Timeout")
			RtsDefault_ESTABLISHING()
			RetValue = True
		Else
			RetValue = False


		End If

	End Sub

#End Region

#Region "Msg_PDI_Version_Check (Deferred to S_SCI_EfeS_Prim.)"

	''' <summary>
	''' Top link of the version check chain; outside ACTIVE the message is ignored.
	''' </summary>
	Private Sub RtsMsg_PDI_Version_Check_In_S_SCI_EfeS_Prim(ByRef RetValue As Boolean, ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)


		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then
			'Deferred to S_SCI_EfeS_Prim.
			RtsMsg_PDI_Version_Check_In_ACTIVE(RetValue, Result, ChecksumData, PDIVersion)

			If (Not RetValue) Then

			Else
				RetValue = True
				Exit Sub
			End If
		Else
			RetValue = False


		End If
	End Sub

	''' <summary>
	''' Middle link: within ACTIVE, only ESTABLISHING handles a version check, so one arriving in
	''' ESTABLISHED is ignored.
	''' </summary>
	Private Sub RtsMsg_PDI_Version_Check_In_ACTIVE(ByRef RetValue As Boolean, ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)


		If RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING Then
			'Deferred to ESTABLISHING.
			RtsMsg_PDI_Version_Check_In_ESTABLISHING(RetValue, Result, ChecksumData, PDIVersion)

			If (Not RetValue) Then

			Else
				RetValue = True
				Exit Sub
			End If
		Else
			RetValue = False


		End If
	End Sub

	''' <summary>
	''' Handles the reply only while WAITING_FOR_VERSION_CHECK is current; any Result other than
	''' "match" or "not match" falls through to False and the message is lost. Example: Result
	''' "match" with ChecksumData equal to the latched D4 value requests initialisation and waits
	''' for it. The same Result with a different checksum releases the PDI for maintenance and
	''' suspends. Each handled branch stores Result and ChecksumData in the Mem_ fields first.
	''' </summary>
	Private Sub RtsMsg_PDI_Version_Check_In_ESTABLISHING(ByRef RetValue As Boolean, ByVal Result As String, ByVal ChecksumData As String, ByVal PDIVersion As String)


		If RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_VERSION_CHECK Then
			'Deferred to WAITING_FOR_VERSION_CHECK.
			If Result = "match" And ChecksumData <> D4in_Con_Checksum_Data.GetLatchedValue Then
				' This branch leaves the whole of ACTIVE, not just the waiting state, because it
				' goes to the top-level SUSPENDED; that exit also stops the ESTABLISHING timer.
				RtsExit_ACTIVE()
				RtsNotify(Me, NotifyEnum.Transition, "23f1ee4a-8367-4543-8c79-c89a99f63600")
				RtsNotify(Me, NotifyEnum.Transition, "e897e3fb-308c-4e1d-be8b-8577c3703bc2")
				RtsNotify(Me, NotifyEnum.Transition, "e88bc0eb-629b-49e4-8c2a-5500dbb38f7c")
				Mem_PDI_Version_Result = Result
				Mem_Checksum_Data = ChecksumData
				P1inout.SendEvent(New Cd_Release_PDI_for_Maintenance())
				RtsEnter_SUSPENDED()
				RetValue = True
				Exit Sub
			ElseIf Result = "match" And ChecksumData = D4in_Con_Checksum_Data.GetLatchedValue Then
				' Only the leaf state is exited here, so ESTABLISHING and its running timer
				' continue into WAITING_FOR_INITIALISATION.
				RtsExit_WAITING_FOR_VERSION_CHECK()
				RtsNotify(Me, NotifyEnum.Transition, "23f1ee4a-8367-4543-8c79-c89a99f63600")
				RtsNotify(Me, NotifyEnum.Transition, "e897e3fb-308c-4e1d-be8b-8577c3703bc2")
				RtsNotify(Me, NotifyEnum.Transition, "b7716bb4-3f67-49c4-aabb-341f3c16d56c")
				Mem_PDI_Version_Result = Result
				Mem_Checksum_Data = ChecksumData
				P1inout.SendEvent(New Cd_Initialisation_Request())
				RtsEnter_WAITING_FOR_INITIALISATION()
				RetValue = True
				Exit Sub
			ElseIf Result = "not match" And D39in_Con_Last_PDI_Version.GetLatchedValue = False Then
				' Also stays inside ESTABLISHING: T46out is raised, the PDI is closed with
				' OtherVersionRequired, and the machine waits in OTHER_VERSION_REQUIRED for a T47
				' edge or the timeout.
				RtsExit_WAITING_FOR_VERSION_CHECK()
				RtsNotify(Me, NotifyEnum.Transition, "23f1ee4a-8367-4543-8c79-c89a99f63600")
				RtsNotify(Me, NotifyEnum.Transition, "33a62db1-a1a6-4b0a-9cf0-909022050e22")
				RtsNotify(Me, NotifyEnum.Transition, "0ffc90bf-df2e-4bf7-aa86-29904c103385")
				Mem_PDI_Version_Result = Result
				Mem_Checksum_Data = ChecksumData
				T46out_Con_Other_PDI_Version_Request.SetValue(True)
				P1inout.SendEvent(New Cd_Close_PDI(CloseReason.OtherVersionRequired))
				d60out_PDI_Close_Reason.SetValue("PDI Other Version Required")
				RtsEnter_OTHER_VERSION_REQUIRED()
				RetValue = True
				Exit Sub
			ElseIf Result = "not match" And D39in_Con_Last_PDI_Version.GetLatchedValue Then
				' With D39 True no other version is requested; the PDI is released for maintenance
				' and the whole of ACTIVE is left for SUSPENDED.
				RtsExit_ACTIVE()
				RtsNotify(Me, NotifyEnum.Transition, "23f1ee4a-8367-4543-8c79-c89a99f63600")
				RtsNotify(Me, NotifyEnum.Transition, "33a62db1-a1a6-4b0a-9cf0-909022050e22")
				RtsNotify(Me, NotifyEnum.Transition, "30dd7e7a-905c-408f-9390-fa558ad586c4")
				Mem_PDI_Version_Result = Result
				Mem_Checksum_Data = ChecksumData
				P1inout.SendEvent(New Cd_Release_PDI_for_Maintenance())
				RtsEnter_SUSPENDED()
				RetValue = True
				Exit Sub
			End If

		End If

		RetValue = False

	End Sub

#End Region

#Region "Msg_Start_Initialisation (Deferred to S_SCI_EfeS_Prim.)"

	''' <summary>
	''' Top link of the start-initialisation chain; outside ACTIVE the message is ignored.
	''' </summary>
	Private Sub RtsMsg_Start_Initialisation_In_S_SCI_EfeS_Prim(ByRef RetValue As Boolean)


		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then
			'Deferred to S_SCI_EfeS_Prim.
			RtsMsg_Start_Initialisation_In_ACTIVE(RetValue)

			If (Not RetValue) Then

			Else
				RetValue = True
				Exit Sub
			End If
		Else
			RetValue = False


		End If
	End Sub

	''' <summary>
	''' Middle link: the message is passed on only while ESTABLISHING is the current child.
	''' </summary>
	Private Sub RtsMsg_Start_Initialisation_In_ACTIVE(ByRef RetValue As Boolean)


		If RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING Then
			'Deferred to ESTABLISHING.
			RtsMsg_Start_Initialisation_In_ESTABLISHING(RetValue)

			If (Not RetValue) Then

			Else
				RetValue = True
				Exit Sub
			End If
		Else
			RetValue = False


		End If
	End Sub

	''' <summary>
	''' Moves from WAITING_FOR_INITIALISATION to RECEIVING_STATUS inside ESTABLISHING, so the timer
	''' keeps running; in any other child the message is dropped.
	''' </summary>
	Private Sub RtsMsg_Start_Initialisation_In_ESTABLISHING(ByRef RetValue As Boolean)


		If RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_INITIALISATION Then
			'Deferred to WAITING_FOR_INITIALISATION.
			RtsExit_WAITING_FOR_INITIALISATION()
			RtsNotify(Me, NotifyEnum.Transition, "7106ff56-4b00-4639-a933-efc94e663fd6")
			RtsEnter_RECEIVING_STATUS()
			RetValue = True
			Exit Sub
		Else
			RetValue = False


		End If
	End Sub

#End Region

#Region "Msg_Initialisation_Completed (Deferred to S_SCI_EfeS_Prim.)"

	''' <summary>
	''' Top link of the initialisation-completed chain; outside ACTIVE the message is ignored.
	''' </summary>
	Private Sub RtsMsg_Initialisation_Completed_In_S_SCI_EfeS_Prim(ByRef RetValue As Boolean)


		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_ACTIVE Then
			'Deferred to S_SCI_EfeS_Prim.
			RtsMsg_Initialisation_Completed_In_ACTIVE(RetValue)

			If (Not RetValue) Then

			Else
				RetValue = True
				Exit Sub
			End If
		Else
			RetValue = False


		End If
	End Sub

	''' <summary>
	''' Middle link: the message is passed on only while ESTABLISHING is the current child.
	''' </summary>
	Private Sub RtsMsg_Initialisation_Completed_In_ACTIVE(ByRef RetValue As Boolean)


		If RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING Then
			'Deferred to ESTABLISHING.
			RtsMsg_Initialisation_Completed_In_ESTABLISHING(RetValue)

			If (Not RetValue) Then

			Else
				RetValue = True
				Exit Sub
			End If
		Else
			RetValue = False


		End If
	End Sub

	''' <summary>
	''' Exits all of ESTABLISHING, which stops the timer, before entering ESTABLISHED; this is the
	''' only path from ESTABLISHING to ESTABLISHED.
	''' </summary>
	Private Sub RtsMsg_Initialisation_Completed_In_ESTABLISHING(ByRef RetValue As Boolean)


		If RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_RECEIVING_STATUS Then
			'Deferred to RECEIVING_STATUS.
			RtsExit_ESTABLISHING()
			RtsNotify(Me, NotifyEnum.Transition, "3c7998cc-0e79-4e0c-89a2-fb9eb2e1b443")
			RtsEnter_ESTABLISHED()
			RetValue = True
			Exit Sub
		Else
			RetValue = False


		End If
	End Sub

#End Region

#Region "Msg_PDI_Available (Deferred to S_SCI_EfeS_Prim.)"

	''' <summary>
	''' Checked at the top level against SUSPENDED only; every other state ignores the message.
	''' </summary>
	Private Sub RtsMsg_PDI_Available_In_S_SCI_EfeS_Prim(ByRef RetValue As Boolean)


		If RtsCurrent_S_SCI_EfeS_Prim = RtsS_SCI_EfeS_Prim_States.RtsS_SCI_EfeS_Prim_States_SUSPENDED Then
			'Deferred to S_SCI_EfeS_Prim.
			RtsExit_SUSPENDED()
			RtsNotify(Me, NotifyEnum.Transition, "13fa50fe-ec7b-46c0-800c-fe5544fe5c8f")
			RtsDefault_ACTIVE()
			RetValue = True
			Exit Sub
		Else
			RetValue = False


		End If
	End Sub


#End Region

#End Region


#Region "State Machine Exit Sub States Of States methods"

	''' <summary>
	''' Records ACTIVE, exits whichever child is current, then marks the region inactive. The reset
	''' matters because RtsRunToCompletion and the message chains test RtsCurrent_ACTIVE on its own.
	''' </summary>
	Private Sub RtsExitSSOf_ACTIVE()

		If OperatedStates.Contains("f589d9b0-1cfe-4a0b-9e13-86a8d0898523|") = False Then
			OperatedStates += "f589d9b0-1cfe-4a0b-9e13-86a8d0898523|"
		End If

		Select Case RtsCurrent_ACTIVE
			Case RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING
				RtsExit_ESTABLISHING()
			Case RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHED
				RtsExit_ESTABLISHED()

		End Select

		RtsCurrent_ACTIVE = RtsS_SCI_EfeS_PrimACTIVE_States.RtsS_SCI_EfeS_PrimACTIVE_States_NotIn_ACTIVE

	End Sub

	''' <summary>
	''' The exit helpers of leaf states only record the state in OperatedStates; they have no
	''' children to exit.
	''' </summary>
	Private Sub RtsExitSSOf_DISCONNECTED()

		If OperatedStates.Contains("40ece123-bc4c-4e07-849a-9cd439d1df20|") = False Then
			OperatedStates += "40ece123-bc4c-4e07-849a-9cd439d1df20|"
		End If

	End Sub

	Private Sub RtsExitSSOf_DISCONNECTED_NO_SCP()

		If OperatedStates.Contains("59a690f6-ad8a-45d0-bdab-1e4be11e336f|") = False Then
			OperatedStates += "59a690f6-ad8a-45d0-bdab-1e4be11e336f|"
		End If

	End Sub

	Private Sub RtsExitSSOf_IMPERMISSIBLE()

		If OperatedStates.Contains("23d3f36e-104b-4e3c-8de3-ce795184e4b1|") = False Then
			OperatedStates += "23d3f36e-104b-4e3c-8de3-ce795184e4b1|"
		End If

	End Sub

	Private Sub RtsExitSSOf_IMPERMISSIBLE_NO_SCP()

		If OperatedStates.Contains("b8180ee0-f815-4867-bb62-832cd4094618|") = False Then
			OperatedStates += "b8180ee0-f815-4867-bb62-832cd4094618|"
		End If

	End Sub

	Private Sub RtsExitSSOf_REQUESTED_NO_SCP()

		If OperatedStates.Contains("a598dff8-2813-4044-91cf-7925354bb8c6|") = False Then
			OperatedStates += "a598dff8-2813-4044-91cf-7925354bb8c6|"
		End If

	End Sub

	Private Sub RtsExitSSOf_SUSPENDED()

		If OperatedStates.Contains("b611af78-b8d5-4a88-b90a-84b47baabee5|") = False Then
			OperatedStates += "b611af78-b8d5-4a88-b90a-84b47baabee5|"
		End If

	End Sub

	''' <summary>
	''' Exits the current child of ESTABLISHING, then marks the region inactive. Without this reset,
	''' the OTHER_VERSION_REQUIRED test at the top of RtsRunToCompletion could still match after
	''' ESTABLISHING has been left.
	''' </summary>
	Private Sub RtsExitSSOf_ESTABLISHING()

		If OperatedStates.Contains("bdcc7435-7f33-4928-ae06-59dfc65451ee|") = False Then
			OperatedStates += "bdcc7435-7f33-4928-ae06-59dfc65451ee|"
		End If

		Select Case RtsCurrent_ESTABLISHING
			Case RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_VERSION_CHECK
				RtsExit_WAITING_FOR_VERSION_CHECK()
			Case RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_INITIALISATION
				RtsExit_WAITING_FOR_INITIALISATION()
			Case RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_RECEIVING_STATUS
				RtsExit_RECEIVING_STATUS()
			Case RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_OTHER_VERSION_REQUIRED
				RtsExit_OTHER_VERSION_REQUIRED()

		End Select

		RtsCurrent_ESTABLISHING = RtsS_SCI_EfeS_PrimESTABLISHING_States.RtsS_SCI_EfeS_PrimESTABLISHING_States_NotIn_ESTABLISHING

	End Sub

	Private Sub RtsExitSSOf_ESTABLISHED()

		If OperatedStates.Contains("b9b274ca-51f6-4d04-b575-d606028484e7|") = False Then
			OperatedStates += "b9b274ca-51f6-4d04-b575-d606028484e7|"
		End If

	End Sub

	Private Sub RtsExitSSOf_WAITING_FOR_VERSION_CHECK()

		If OperatedStates.Contains("9a914b97-6ed7-4a6d-8a4d-610d8bb245d0|") = False Then
			OperatedStates += "9a914b97-6ed7-4a6d-8a4d-610d8bb245d0|"
		End If

	End Sub

	Private Sub RtsExitSSOf_WAITING_FOR_INITIALISATION()

		If OperatedStates.Contains("ef441dfe-7565-4ca3-97e8-94ecc3b3b025|") = False Then
			OperatedStates += "ef441dfe-7565-4ca3-97e8-94ecc3b3b025|"
		End If

	End Sub

	Private Sub RtsExitSSOf_RECEIVING_STATUS()

		If OperatedStates.Contains("f9fbd6fa-9c83-489f-8748-0aa539878f54|") = False Then
			OperatedStates += "f9fbd6fa-9c83-489f-8748-0aa539878f54|"
		End If

	End Sub

	Private Sub RtsExitSSOf_OTHER_VERSION_REQUIRED()

		If OperatedStates.Contains("dbc2b1b7-bfe0-471d-96a8-0fee278e94e8|") = False Then
			OperatedStates += "dbc2b1b7-bfe0-471d-96a8-0fee278e94e8|"
		End If

	End Sub

#End Region

#Region "Change events run to completion sequencer"
	''' <summary>
	''' For each change trigger N, ChgFlgLastN keeps the port value seen at the previous
	''' RunChangeEvents, for edge detection, and ChgFlgN is the pending trigger that
	''' RtsRunToCompletion reads. Several triggers read the same port but guard different source
	''' states.
	''' </summary>
	Dim ChgFlgLast17 As Boolean, ChgFlg17 As Boolean
	Dim ChgFlgLast12 As Boolean, ChgFlg12 As Boolean
	Dim ChgFlgLast8 As Boolean, ChgFlg8 As Boolean
	Dim ChgFlgLast16 As Boolean, ChgFlg16 As Boolean
	Dim ChgFlgLast3 As Boolean, ChgFlg3 As Boolean
	Dim ChgFlgLast1 As Boolean, ChgFlg1 As Boolean
	Dim ChgFlgLast13 As Boolean, ChgFlg13 As Boolean
	Dim ChgFlgLast7 As Boolean, ChgFlg7 As Boolean
	Dim ChgFlgLast10 As Boolean, ChgFlg10 As Boolean
	Dim ChgFlgLast15 As Boolean, ChgFlg15 As Boolean
	Dim ChgFlgLast2 As Boolean, ChgFlg2 As Boolean
	Dim ChgFlgLast9 As Boolean, ChgFlg9 As Boolean
	Dim ChgFlgLast18 As Boolean, ChgFlg18 As Boolean
	Dim ChgFlgLast4 As Boolean, ChgFlg4 As Boolean
	Dim ChgFlgLast6 As Boolean, ChgFlg6 As Boolean
	Dim ChgFlgLast5 As Boolean, ChgFlg5 As Boolean
	Dim ChgFlgLast14 As Boolean, ChgFlg14 As Boolean
	Dim ChgFlgLast19 As Boolean, ChgFlg19 As Boolean
	Dim ChgFlgLast11 As Boolean, ChgFlg11 As Boolean

	''' <summary>
	''' Advances the ESTABLISHING timer to the new time and, if it has elapsed, stops it and runs
	''' the timeout handling under the lock. TTL tells the caller when the timer needs attention
	''' next: the smaller of 10000 and the timer's remaining time to live, so a timer with 300 left
	''' yields 300.
	''' </summary>
	Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
		Dim RetValue As Boolean
		Dim ThisTTL As Duration

		ThisTTL = 10000
		CurrentTime = NewCurrentTime


		RtsAttESTABLISHING_Timer1.TStep(CurrentTime)
		If RtsAttESTABLISHING_Timer1.HasElapsed Then
			RtsAttESTABLISHING_Timer1.TStop()
			RtsESTABLISHING_Timer1_CallBack(Me)
		End If

		ThisTTL = Duration.MinOf(ThisTTL, RtsAttESTABLISHING_Timer1.TimeToLive)
    
		TTL = ThisTTL
	End Sub

	''' <summary>
	''' Fixed order per step: the initial transition once, then every queued message, then timers,
	''' then port change events. A message and a port edge arriving in the same step therefore see
	''' the state left by the message.
	''' </summary>
	Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
		If SMStarted = False Then
			Dim RetV As Boolean = True
			' Loops until RtsRunToCompletion reports nothing fired; in practice only the initial
			' transition can fire here, since change events are not active.
			While RetV
				RtsRunToCompletion(RetV)
			End While
			SMStarted = True
		End If
		GetQueue.DispatchAllExisting(Me)
		SMStep(CurrentTime, TTL)
		RunChangeEvents()
	End Sub

	''' <summary>
	''' Turns port changes into transitions in two phases. First, rising edges of all nineteen
	''' triggers are computed at once and given nineteen run-to-completion calls. Then, while any
	''' input port still reports a pending value, each trigger that qualifies is fired alone. All
	''' flags are cleared at the end, so a trigger never carries over to the next step.
	''' </summary>
	Public Sub RunChangeEvents()

		Dim RetValue As Boolean
		Dim CurrentState As String
		Dim CurrentLine As String

		Dim ChgFlgToBe17 As Boolean
		Dim ChgFlgToBe12 As Boolean
		Dim ChgFlgToBe8 As Boolean
		Dim ChgFlgToBe16 As Boolean
		Dim ChgFlgToBe3 As Boolean
		Dim ChgFlgToBe1 As Boolean
		Dim ChgFlgToBe13 As Boolean
		Dim ChgFlgToBe7 As Boolean
		Dim ChgFlgToBe10 As Boolean
		Dim ChgFlgToBe15 As Boolean
		Dim ChgFlgToBe2 As Boolean
		Dim ChgFlgToBe9 As Boolean
		Dim ChgFlgToBe18 As Boolean
		Dim ChgFlgToBe4 As Boolean
		Dim ChgFlgToBe6 As Boolean
		Dim ChgFlgToBe5 As Boolean
		Dim ChgFlgToBe14 As Boolean
		Dim ChgFlgToBe19 As Boolean
		Dim ChgFlgToBe11 As Boolean

        ' Start as True but are overwritten at the top of every pass of the loop below before
        ' being read.
        ChgFlgToBe17 = True
        ChgFlgToBe12 = True
        ChgFlgToBe8 = True
        ChgFlgToBe16 = True
        ChgFlgToBe3 = True
        ChgFlgToBe1 = True
        ChgFlgToBe13 = True
        ChgFlgToBe7 = True
        ChgFlgToBe10 = True
        ChgFlgToBe15 = True
        ChgFlgToBe2 = True
        ChgFlgToBe9 = True
        ChgFlgToBe18 = True
        ChgFlgToBe4 = True
        ChgFlgToBe6 = True
        ChgFlgToBe5 = True
        ChgFlgToBe14 = True
        ChgFlgToBe19 = True
        ChgFlgToBe11 = True

        ' analyze ports for change events

		Dim ChgFlgNow17 As Boolean, ChgFlgMasked17 As Boolean
		Dim ChgFlgNow12 As Boolean, ChgFlgMasked12 As Boolean
		Dim ChgFlgNow8 As Boolean, ChgFlgMasked8 As Boolean
		Dim ChgFlgNow16 As Boolean, ChgFlgMasked16 As Boolean
		Dim ChgFlgNow3 As Boolean, ChgFlgMasked3 As Boolean
		Dim ChgFlgNow1 As Boolean, ChgFlgMasked1 As Boolean
		Dim ChgFlgNow13 As Boolean, ChgFlgMasked13 As Boolean
		Dim ChgFlgNow7 As Boolean, ChgFlgMasked7 As Boolean
		Dim ChgFlgNow10 As Boolean, ChgFlgMasked10 As Boolean
		Dim ChgFlgNow15 As Boolean, ChgFlgMasked15 As Boolean
		Dim ChgFlgNow2 As Boolean, ChgFlgMasked2 As Boolean
		Dim ChgFlgNow9 As Boolean, ChgFlgMasked9 As Boolean
		Dim ChgFlgNow18 As Boolean, ChgFlgMasked18 As Boolean
		Dim ChgFlgNow4 As Boolean, ChgFlgMasked4 As Boolean
		Dim ChgFlgNow6 As Boolean, ChgFlgMasked6 As Boolean
		Dim ChgFlgNow5 As Boolean, ChgFlgMasked5 As Boolean
		Dim ChgFlgNow14 As Boolean, ChgFlgMasked14 As Boolean
		Dim ChgFlgNow19 As Boolean, ChgFlgMasked19 As Boolean
		Dim ChgFlgNow11 As Boolean, ChgFlgMasked11 As Boolean


		' EvalTrigger compares each port's latched value with the value stored last round, so a
		' pulse held high over several steps triggers only once.
		ChgFlgNow17 = T5in_SCP_Connection_Established.GetLatchedValue
		ChgFlg17 = EvalTrigger(ChgFlgNow17, ChgFlgLast17)
		ChgFlgNow12 = T10in_SCP_Connection_Terminated.GetLatchedValue
		ChgFlg12 = EvalTrigger(ChgFlgNow12, ChgFlgLast12)
		ChgFlgNow8 = T10in_SCP_Connection_Terminated.GetLatchedValue
		ChgFlg8 = EvalTrigger(ChgFlgNow8, ChgFlgLast8)
		ChgFlgNow16 = T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue
		ChgFlg16 = EvalTrigger(ChgFlgNow16, ChgFlgLast16)
		ChgFlgNow3 = T21in_Formal_Telegram_Error.GetLatchedValue
		ChgFlg3 = EvalTrigger(ChgFlgNow3, ChgFlgLast3)
		ChgFlgNow1 = T10in_SCP_Connection_Terminated.GetLatchedValue
		ChgFlg1 = EvalTrigger(ChgFlgNow1, ChgFlgLast1)
		ChgFlgNow13 = T45in_Reset_Severe_Error.GetLatchedValue
		ChgFlg13 = EvalTrigger(ChgFlgNow13, ChgFlgLast13)
		ChgFlgNow7 = T47in_Con_Other_PDI_Version_Available.GetLatchedValue
		ChgFlg7 = EvalTrigger(ChgFlgNow7, ChgFlgLast7)
		ChgFlgNow10 = T49in_Enable_Or_Connect_PDI_EfeS.GetLatchedValue
		ChgFlg10 = EvalTrigger(ChgFlgNow10, ChgFlgLast10)
		ChgFlgNow15 = T5in_SCP_Connection_Established.GetLatchedValue
		ChgFlg15 = EvalTrigger(ChgFlgNow15, ChgFlgLast15)
		ChgFlgNow2 = T20in_Protocol_Error.GetLatchedValue
		ChgFlg2 = EvalTrigger(ChgFlgNow2, ChgFlgLast2)
		ChgFlgNow9 = T49in_Enable_Or_Connect_PDI_EfeS.GetLatchedValue
		ChgFlg9 = EvalTrigger(ChgFlgNow9, ChgFlgLast9)
		ChgFlgNow18 = T10in_SCP_Connection_Terminated.GetLatchedValue
		ChgFlg18 = EvalTrigger(ChgFlgNow18, ChgFlgLast18)
		ChgFlgNow4 = T22in_Content_Telegram_Error.GetLatchedValue
		ChgFlg4 = EvalTrigger(ChgFlgNow4, ChgFlgLast4)
		ChgFlgNow6 = T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue
		ChgFlg6 = EvalTrigger(ChgFlgNow6, ChgFlgLast6)
		ChgFlgNow5 = T44in_Initiate_Maintenance.GetLatchedValue
		ChgFlg5 = EvalTrigger(ChgFlgNow5, ChgFlgLast5)
		ChgFlgNow14 = T45in_Reset_Severe_Error.GetLatchedValue
		ChgFlg14 = EvalTrigger(ChgFlgNow14, ChgFlgLast14)
		ChgFlgNow19 = T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue
		ChgFlg19 = EvalTrigger(ChgFlgNow19, ChgFlgLast19)
		ChgFlgNow11 = T5in_SCP_Connection_Established.GetLatchedValue
		ChgFlg11 = EvalTrigger(ChgFlgNow11, ChgFlgLast11)


		' Cleared once for the whole sweep, so in this phase each state can take at most one
		' change transition, and chains through a state already touched are blocked.
		OperatedStates = ""

		' Nineteen calls, one per trigger, are enough for every trigger that applies to fire once,
		' since each call fires at most one transition; a call that finds nothing to do changes
		' nothing.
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

		' The edge baseline is stored only after the sweep. Triggers re-fired in the loop below do
		' not change it, so the next round compares against these values.
		ChgFlgLast17 = ChgFlgNow17
		ChgFlgLast12 = ChgFlgNow12
		ChgFlgLast8 = ChgFlgNow8
		ChgFlgLast16 = ChgFlgNow16
		ChgFlgLast3 = ChgFlgNow3
		ChgFlgLast1 = ChgFlgNow1
		ChgFlgLast13 = ChgFlgNow13
		ChgFlgLast7 = ChgFlgNow7
		ChgFlgLast10 = ChgFlgNow10
		ChgFlgLast15 = ChgFlgNow15
		ChgFlgLast2 = ChgFlgNow2
		ChgFlgLast9 = ChgFlgNow9
		ChgFlgLast18 = ChgFlgNow18
		ChgFlgLast4 = ChgFlgNow4
		ChgFlgLast6 = ChgFlgNow6
		ChgFlgLast5 = ChgFlgNow5
		ChgFlgLast14 = ChgFlgNow14
		ChgFlgLast19 = ChgFlgNow19
		ChgFlgLast11 = ChgFlgNow11


		' DecrementInPorts calls Decrement on every input port and continues while any returns
		' True. Each pass reads every trigger port once with masking on and once with it off, to
		' decide which triggers fire again.
		While DecrementInPorts()
			MaskInPorts(True)

			ChgFlgMasked17 = T5in_SCP_Connection_Established.GetLatchedValue
			ChgFlgMasked12 = T10in_SCP_Connection_Terminated.GetLatchedValue
			ChgFlgMasked8 = T10in_SCP_Connection_Terminated.GetLatchedValue
			ChgFlgMasked16 = T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue
			ChgFlgMasked3 = T21in_Formal_Telegram_Error.GetLatchedValue
			ChgFlgMasked1 = T10in_SCP_Connection_Terminated.GetLatchedValue
			ChgFlgMasked13 = T45in_Reset_Severe_Error.GetLatchedValue
			ChgFlgMasked7 = T47in_Con_Other_PDI_Version_Available.GetLatchedValue
			ChgFlgMasked10 = T49in_Enable_Or_Connect_PDI_EfeS.GetLatchedValue
			ChgFlgMasked15 = T5in_SCP_Connection_Established.GetLatchedValue
			ChgFlgMasked2 = T20in_Protocol_Error.GetLatchedValue
			ChgFlgMasked9 = T49in_Enable_Or_Connect_PDI_EfeS.GetLatchedValue
			ChgFlgMasked18 = T10in_SCP_Connection_Terminated.GetLatchedValue
			ChgFlgMasked4 = T22in_Content_Telegram_Error.GetLatchedValue
			ChgFlgMasked6 = T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue
			ChgFlgMasked5 = T44in_Initiate_Maintenance.GetLatchedValue
			ChgFlgMasked14 = T45in_Reset_Severe_Error.GetLatchedValue
			ChgFlgMasked19 = T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue
			ChgFlgMasked11 = T5in_SCP_Connection_Established.GetLatchedValue
			MaskInPorts(False)

			ChgFlgNow17 = T5in_SCP_Connection_Established.GetLatchedValue
			ChgFlgNow12 = T10in_SCP_Connection_Terminated.GetLatchedValue
			ChgFlgNow8 = T10in_SCP_Connection_Terminated.GetLatchedValue
			ChgFlgNow16 = T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue
			ChgFlgNow3 = T21in_Formal_Telegram_Error.GetLatchedValue
			ChgFlgNow1 = T10in_SCP_Connection_Terminated.GetLatchedValue
			ChgFlgNow13 = T45in_Reset_Severe_Error.GetLatchedValue
			ChgFlgNow7 = T47in_Con_Other_PDI_Version_Available.GetLatchedValue
			ChgFlgNow10 = T49in_Enable_Or_Connect_PDI_EfeS.GetLatchedValue
			ChgFlgNow15 = T5in_SCP_Connection_Established.GetLatchedValue
			ChgFlgNow2 = T20in_Protocol_Error.GetLatchedValue
			ChgFlgNow9 = T49in_Enable_Or_Connect_PDI_EfeS.GetLatchedValue
			ChgFlgNow18 = T10in_SCP_Connection_Terminated.GetLatchedValue
			ChgFlgNow4 = T22in_Content_Telegram_Error.GetLatchedValue
			ChgFlgNow6 = T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue
			ChgFlgNow5 = T44in_Initiate_Maintenance.GetLatchedValue
			ChgFlgNow14 = T45in_Reset_Severe_Error.GetLatchedValue
			ChgFlgNow19 = T48in_Disable_Or_Disconnect_PDI_EfeS.GetLatchedValue
			ChgFlgNow11 = T5in_SCP_Connection_Established.GetLatchedValue

            ' All copies are taken before any block below runs, so a block that rewrites the
            ' ChgFlg fields does not affect which later blocks qualify in this pass.
            ChgFlgToBe17 = ChgFlg17
            ChgFlgToBe12 = ChgFlg12
            ChgFlgToBe8 = ChgFlg8
            ChgFlgToBe16 = ChgFlg16
            ChgFlgToBe3 = ChgFlg3
            ChgFlgToBe1 = ChgFlg1
            ChgFlgToBe13 = ChgFlg13
            ChgFlgToBe7 = ChgFlg7
            ChgFlgToBe10 = ChgFlg10
            ChgFlgToBe15 = ChgFlg15
            ChgFlgToBe2 = ChgFlg2
            ChgFlgToBe9 = ChgFlg9
            ChgFlgToBe18 = ChgFlg18
            ChgFlgToBe4 = ChgFlg4
            ChgFlgToBe6 = ChgFlg6
            ChgFlgToBe5 = ChgFlg5
            ChgFlgToBe14 = ChgFlg14
            ChgFlgToBe19 = ChgFlg19
            ChgFlgToBe11 = ChgFlg11

			' A trigger fires again only if it was set when the pass began, its port reads True
			' unmasked and False masked. It is then made the only set flag and OperatedStates is
			' cleared, so the single run-to-completion call can take just the transition this
			' trigger guards. Each following block applies the same rule to another trigger, in
			' this fixed order.
			If ChgFlgToBe17 And ChgFlgNow17 And Not ChgFlgMasked17 Then
				ChgFlg17 = True
				ChgFlg12 = False
				ChgFlg8 = False
				ChgFlg16 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg7 = False
				ChgFlg10 = False
				ChgFlg15 = False
				ChgFlg2 = False
				ChgFlg9 = False
				ChgFlg18 = False
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg14 = False
				ChgFlg19 = False
				ChgFlg11 = False

                OperatedStates = ""

                RtsRunToCompletion(RetValue, True)

            End If

			' A block that fires leaves only its own flag set, so later blocks in the same pass
			' still use the copies taken above, while the next pass copies this narrowed set.
			If ChgFlgToBe12 And ChgFlgNow12 And Not ChgFlgMasked12 Then
				ChgFlg17 = False
				ChgFlg12 = True
				ChgFlg8 = False
				ChgFlg16 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg7 = False
				ChgFlg10 = False
				ChgFlg15 = False
				ChgFlg2 = False
				ChgFlg9 = False
				ChgFlg18 = False
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg14 = False
				ChgFlg19 = False
				ChgFlg11 = False

                OperatedStates = ""

                RtsRunToCompletion(RetValue, True)

            End If

			If ChgFlgToBe8 And ChgFlgNow8 And Not ChgFlgMasked8 Then
				ChgFlg17 = False
				ChgFlg12 = False
				ChgFlg8 = True
				ChgFlg16 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg7 = False
				ChgFlg10 = False
				ChgFlg15 = False
				ChgFlg2 = False
				ChgFlg9 = False
				ChgFlg18 = False
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg14 = False
				ChgFlg19 = False
				ChgFlg11 = False

                OperatedStates = ""

                RtsRunToCompletion(RetValue, True)

            End If

			If ChgFlgToBe16 And ChgFlgNow16 And Not ChgFlgMasked16 Then
				ChgFlg17 = False
				ChgFlg12 = False
				ChgFlg8 = False
				ChgFlg16 = True
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg7 = False
				ChgFlg10 = False
				ChgFlg15 = False
				ChgFlg2 = False
				ChgFlg9 = False
				ChgFlg18 = False
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg14 = False
				ChgFlg19 = False
				ChgFlg11 = False

                OperatedStates = ""

                RtsRunToCompletion(RetValue, True)

            End If

			If ChgFlgToBe3 And ChgFlgNow3 And Not ChgFlgMasked3 Then
				ChgFlg17 = False
				ChgFlg12 = False
				ChgFlg8 = False
				ChgFlg16 = False
				ChgFlg3 = True
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg7 = False
				ChgFlg10 = False
				ChgFlg15 = False
				ChgFlg2 = False
				ChgFlg9 = False
				ChgFlg18 = False
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg14 = False
				ChgFlg19 = False
				ChgFlg11 = False

                OperatedStates = ""

                RtsRunToCompletion(RetValue, True)

            End If

			If ChgFlgToBe1 And ChgFlgNow1 And Not ChgFlgMasked1 Then
				ChgFlg17 = False
				ChgFlg12 = False
				ChgFlg8 = False
				ChgFlg16 = False
				ChgFlg3 = False
				ChgFlg1 = True
				ChgFlg13 = False
				ChgFlg7 = False
				ChgFlg10 = False
				ChgFlg15 = False
				ChgFlg2 = False
				ChgFlg9 = False
				ChgFlg18 = False
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg14 = False
				ChgFlg19 = False
				ChgFlg11 = False

                OperatedStates = ""

                RtsRunToCompletion(RetValue, True)

            End If

			If ChgFlgToBe13 And ChgFlgNow13 And Not ChgFlgMasked13 Then
				ChgFlg17 = False
				ChgFlg12 = False
				ChgFlg8 = False
				ChgFlg16 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg13 = True
				ChgFlg7 = False
				ChgFlg10 = False
				ChgFlg15 = False
				ChgFlg2 = False
				ChgFlg9 = False
				ChgFlg18 = False
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg14 = False
				ChgFlg19 = False
				ChgFlg11 = False

                OperatedStates = ""

                RtsRunToCompletion(RetValue, True)

            End If

			If ChgFlgToBe7 And ChgFlgNow7 And Not ChgFlgMasked7 Then
				ChgFlg17 = False
				ChgFlg12 = False
				ChgFlg8 = False
				ChgFlg16 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg7 = True
				ChgFlg10 = False
				ChgFlg15 = False
				ChgFlg2 = False
				ChgFlg9 = False
				ChgFlg18 = False
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg14 = False
				ChgFlg19 = False
				ChgFlg11 = False

                OperatedStates = ""

                RtsRunToCompletion(RetValue, True)

            End If

			If ChgFlgToBe10 And ChgFlgNow10 And Not ChgFlgMasked10 Then
				ChgFlg17 = False
				ChgFlg12 = False
				ChgFlg8 = False
				ChgFlg16 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg7 = False
				ChgFlg10 = True
				ChgFlg15 = False
				ChgFlg2 = False
				ChgFlg9 = False
				ChgFlg18 = False
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg14 = False
				ChgFlg19 = False
				ChgFlg11 = False

                OperatedStates = ""

                RtsRunToCompletion(RetValue, True)

            End If

			If ChgFlgToBe15 And ChgFlgNow15 And Not ChgFlgMasked15 Then
				ChgFlg17 = False
				ChgFlg12 = False
				ChgFlg8 = False
				ChgFlg16 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg7 = False
				ChgFlg10 = False
				ChgFlg15 = True
				ChgFlg2 = False
				ChgFlg9 = False
				ChgFlg18 = False
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg14 = False
				ChgFlg19 = False
				ChgFlg11 = False

                OperatedStates = ""

                RtsRunToCompletion(RetValue, True)

            End If

			If ChgFlgToBe2 And ChgFlgNow2 And Not ChgFlgMasked2 Then
				ChgFlg17 = False
				ChgFlg12 = False
				ChgFlg8 = False
				ChgFlg16 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg7 = False
				ChgFlg10 = False
				ChgFlg15 = False
				ChgFlg2 = True
				ChgFlg9 = False
				ChgFlg18 = False
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg14 = False
				ChgFlg19 = False
				ChgFlg11 = False

                OperatedStates = ""

                RtsRunToCompletion(RetValue, True)

            End If

			If ChgFlgToBe9 And ChgFlgNow9 And Not ChgFlgMasked9 Then
				ChgFlg17 = False
				ChgFlg12 = False
				ChgFlg8 = False
				ChgFlg16 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg7 = False
				ChgFlg10 = False
				ChgFlg15 = False
				ChgFlg2 = False
				ChgFlg9 = True
				ChgFlg18 = False
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg14 = False
				ChgFlg19 = False
				ChgFlg11 = False

                OperatedStates = ""

                RtsRunToCompletion(RetValue, True)

            End If

			If ChgFlgToBe18 And ChgFlgNow18 And Not ChgFlgMasked18 Then
				ChgFlg17 = False
				ChgFlg12 = False
				ChgFlg8 = False
				ChgFlg16 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg7 = False
				ChgFlg10 = False
				ChgFlg15 = False
				ChgFlg2 = False
				ChgFlg9 = False
				ChgFlg18 = True
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg14 = False
				ChgFlg19 = False
				ChgFlg11 = False

                OperatedStates = ""

                RtsRunToCompletion(RetValue, True)

            End If

			If ChgFlgToBe4 And ChgFlgNow4 And Not ChgFlgMasked4 Then
				ChgFlg17 = False
				ChgFlg12 = False
				ChgFlg8 = False
				ChgFlg16 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg7 = False
				ChgFlg10 = False
				ChgFlg15 = False
				ChgFlg2 = False
				ChgFlg9 = False
				ChgFlg18 = False
				ChgFlg4 = True
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg14 = False
				ChgFlg19 = False
				ChgFlg11 = False

                OperatedStates = ""

                RtsRunToCompletion(RetValue, True)

            End If

			If ChgFlgToBe6 And ChgFlgNow6 And Not ChgFlgMasked6 Then
				ChgFlg17 = False
				ChgFlg12 = False
				ChgFlg8 = False
				ChgFlg16 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg7 = False
				ChgFlg10 = False
				ChgFlg15 = False
				ChgFlg2 = False
				ChgFlg9 = False
				ChgFlg18 = False
				ChgFlg4 = False
				ChgFlg6 = True
				ChgFlg5 = False
				ChgFlg14 = False
				ChgFlg19 = False
				ChgFlg11 = False

                OperatedStates = ""

                RtsRunToCompletion(RetValue, True)

            End If

			If ChgFlgToBe5 And ChgFlgNow5 And Not ChgFlgMasked5 Then
				ChgFlg17 = False
				ChgFlg12 = False
				ChgFlg8 = False
				ChgFlg16 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg7 = False
				ChgFlg10 = False
				ChgFlg15 = False
				ChgFlg2 = False
				ChgFlg9 = False
				ChgFlg18 = False
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg5 = True
				ChgFlg14 = False
				ChgFlg19 = False
				ChgFlg11 = False

                OperatedStates = ""

                RtsRunToCompletion(RetValue, True)

            End If

			If ChgFlgToBe14 And ChgFlgNow14 And Not ChgFlgMasked14 Then
				ChgFlg17 = False
				ChgFlg12 = False
				ChgFlg8 = False
				ChgFlg16 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg7 = False
				ChgFlg10 = False
				ChgFlg15 = False
				ChgFlg2 = False
				ChgFlg9 = False
				ChgFlg18 = False
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg14 = True
				ChgFlg19 = False
				ChgFlg11 = False

                OperatedStates = ""

                RtsRunToCompletion(RetValue, True)

            End If

			If ChgFlgToBe19 And ChgFlgNow19 And Not ChgFlgMasked19 Then
				ChgFlg17 = False
				ChgFlg12 = False
				ChgFlg8 = False
				ChgFlg16 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg7 = False
				ChgFlg10 = False
				ChgFlg15 = False
				ChgFlg2 = False
				ChgFlg9 = False
				ChgFlg18 = False
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg14 = False
				ChgFlg19 = True
				ChgFlg11 = False

                OperatedStates = ""

                RtsRunToCompletion(RetValue, True)

            End If

			' The last block of a pass; whatever flags it or an earlier block left set decide
			' which triggers are eligible in the next pass.
			If ChgFlgToBe11 And ChgFlgNow11 And Not ChgFlgMasked11 Then
				ChgFlg17 = False
				ChgFlg12 = False
				ChgFlg8 = False
				ChgFlg16 = False
				ChgFlg3 = False
				ChgFlg1 = False
				ChgFlg13 = False
				ChgFlg7 = False
				ChgFlg10 = False
				ChgFlg15 = False
				ChgFlg2 = False
				ChgFlg9 = False
				ChgFlg18 = False
				ChgFlg4 = False
				ChgFlg6 = False
				ChgFlg5 = False
				ChgFlg14 = False
				ChgFlg19 = False
				ChgFlg11 = True

                OperatedStates = ""

                RtsRunToCompletion(RetValue, True)

            End If

		End While

		' Clearing every flag here guarantees that a later RtsRunToCompletion with change events
		' active sees only edges detected in its own round.
		ChgFlg17 = False
		ChgFlg12 = False
		ChgFlg8 = False
		ChgFlg16 = False
		ChgFlg3 = False
		ChgFlg1 = False
		ChgFlg13 = False
		ChgFlg7 = False
		ChgFlg10 = False
		ChgFlg15 = False
		ChgFlg2 = False
		ChgFlg9 = False
		ChgFlg18 = False
		ChgFlg4 = False
		ChgFlg6 = False
		ChgFlg5 = False
		ChgFlg14 = False
		ChgFlg19 = False
		ChgFlg11 = False

    End Sub

	''' <summary>
	''' Returns True only when change events are active, the source state has not been entered or
	''' exited in this round, and the trigger is set. Example: called with a set flag and
	''' ChangeEventsActive True, but with "40ece123-bc4c-4e07-849a-9cd439d1df20|" already in
	''' OperatedStates, it returns False and the transition out of DISCONNECTED waits.
	''' </summary>
	Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean

		Dim SenseTriggerRes As Boolean

		SenseTriggerRes = False
		If ChangeEventActive = True Then
			If OperatedStates.Contains(ThisState + "|") = False Then
				If ExprValue = True Then
					SenseTriggerRes = True
				End If
			End If
		End If

		Return SenseTriggerRes
	End Function

	''' <summary>
	''' Rising-edge test: (True, False) gives True; (True, True), (False, True) and (False, False)
	''' give False.
	''' </summary>
	Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean

		EvalTrigger = False

		If ExprValue = True And LastExprValue = False Then
			EvalTrigger = True

		End If

	End Function
	''' <summary>
	''' VB's Or evaluates both sides, so Decrement is called on every input port in each pass even
	''' after an earlier port has returned True.
	''' </summary>
	Function DecrementInPorts() As Boolean
		DecrementInPorts = False
		DecrementInPorts = DecrementInPorts Or D2in_Con_tmax_PDI_Connection.Decrement
		DecrementInPorts = DecrementInPorts Or D39in_Con_Last_PDI_Version.Decrement
		DecrementInPorts = DecrementInPorts Or D3in_Con_PDI_Version.Decrement
		DecrementInPorts = DecrementInPorts Or D4in_Con_Checksum_Data.Decrement
		DecrementInPorts = DecrementInPorts Or T10in_SCP_Connection_Terminated.Decrement
		DecrementInPorts = DecrementInPorts Or T20in_Protocol_Error.Decrement
		DecrementInPorts = DecrementInPorts Or T21in_Formal_Telegram_Error.Decrement
		DecrementInPorts = DecrementInPorts Or T22in_Content_Telegram_Error.Decrement
		DecrementInPorts = DecrementInPorts Or T44in_Initiate_Maintenance.Decrement
		DecrementInPorts = DecrementInPorts Or T45in_Reset_Severe_Error.Decrement
		DecrementInPorts = DecrementInPorts Or T47in_Con_Other_PDI_Version_Available.Decrement
		DecrementInPorts = DecrementInPorts Or T48in_Disable_Or_Disconnect_PDI_EfeS.Decrement
		DecrementInPorts = DecrementInPorts Or T49in_Enable_Or_Connect_PDI_EfeS.Decrement
		DecrementInPorts = DecrementInPorts Or T5in_SCP_Connection_Established.Decrement

    End Function

	''' <summary>
	''' Applies the same mask setting to every input port; RunChangeEvents switches it on to take
	''' the masked readings and off again at once, so ports are left unmasked between passes.
	''' </summary>
	Sub MaskInPorts(ByVal What As Boolean)
		D2in_Con_tmax_PDI_Connection.Mask(What)
		D39in_Con_Last_PDI_Version.Mask(What)
		D3in_Con_PDI_Version.Mask(What)
		D4in_Con_Checksum_Data.Mask(What)
		T10in_SCP_Connection_Terminated.Mask(What)
		T20in_Protocol_Error.Mask(What)
		T21in_Formal_Telegram_Error.Mask(What)
		T22in_Content_Telegram_Error.Mask(What)
		T44in_Initiate_Maintenance.Mask(What)
		T45in_Reset_Severe_Error.Mask(What)
		T47in_Con_Other_PDI_Version_Available.Mask(What)
		T48in_Disable_Or_Disconnect_PDI_EfeS.Mask(What)
		T49in_Enable_Or_Connect_PDI_EfeS.Mask(What)
		T5in_SCP_Connection_Established.Mask(What)

    End Sub

#End Region

#Region "State machine types"

	''' <summary>
	''' Converter used by the attribute get and set callbacks to turn state fields to and from text.
	''' </summary>
	Public Class TypeConverter
		Inherits TypeConverterBase
	End Class

	''' <summary>
	''' Child states of ACTIVE. NotIn_ACTIVE marks the region as inactive, and 0 is ESTABLISHING,
	''' which an uninitialised field would also hold.
	''' </summary>
	Public Enum RtsS_SCI_EfeS_PrimACTIVE_States As Integer
		RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHING = 0
		RtsS_SCI_EfeS_PrimACTIVE_States_ESTABLISHED = 1
		RtsS_SCI_EfeS_PrimACTIVE_States_NotIn_ACTIVE = 2
	End Enum

	''' <summary>
	''' Child states of ESTABLISHING. NotIn_ESTABLISHING marks the region as inactive, and 0 is
	''' WAITING_FOR_VERSION_CHECK.
	''' </summary>
	Public Enum RtsS_SCI_EfeS_PrimESTABLISHING_States As Integer
		RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_VERSION_CHECK = 0
		RtsS_SCI_EfeS_PrimESTABLISHING_States_WAITING_FOR_INITIALISATION = 1
		RtsS_SCI_EfeS_PrimESTABLISHING_States_RECEIVING_STATUS = 2
		RtsS_SCI_EfeS_PrimESTABLISHING_States_OTHER_VERSION_REQUIRED = 3
		RtsS_SCI_EfeS_PrimESTABLISHING_States_NotIn_ESTABLISHING = 4
	End Enum

	''' <summary>
	''' Top-level states. NotIn_S_SCI_EfeS_Prim is the value before the initial transition;
	''' SMGInitialize must set it, because the field's default 0 is ACTIVE.
	''' </summary>
	Public Enum RtsS_SCI_EfeS_Prim_States As Integer
		RtsS_SCI_EfeS_Prim_States_ACTIVE = 0
		RtsS_SCI_EfeS_Prim_States_DISCONNECTED = 1
		RtsS_SCI_EfeS_Prim_States_DISCONNECTED_NO_SCP = 2
		RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE = 3
		RtsS_SCI_EfeS_Prim_States_IMPERMISSIBLE_NO_SCP = 4
		RtsS_SCI_EfeS_Prim_States_REQUESTED_NO_SCP = 5
		RtsS_SCI_EfeS_Prim_States_SUSPENDED = 6
		RtsS_SCI_EfeS_Prim_States_NotIn_S_SCI_EfeS_Prim = 7
	End Enum

#End Region

End Class
End Namespace
