Option Strict Off
Option Explicit On

Imports SimSupport.SimPrimitives
Imports SMSupport

Namespace Simulation_Package
<System.ComponentModel.ToolboxItem(False)>
Public Class F_SCI_LS_Receive
	Implements SMSupport.SMQueued

#Region " Declarations and enums for variables, operations and state machine(s)."

	'' Private data structure to store the current active leaf state of each state machine.
	Private RtsCurrent_F_SCI_LS_Receive As RtsF_SCI_LS_Receive_States
	Private RtsCurrent_RECEIVING_SIGNAL_ASPECT As RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States
	''' <summary>
	''' This region is reset only by the connection-state edge, never by lamp or luminosity faults.
	''' </summary>
	Private RtsCurrent_RECEIVING_INTENTIONALLY_DARK As RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States
	Private RtsCurrent_RECEIVING_LUMINOSITY As RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States

	'' Semaphore used to control access to this instance of the SMSupport.SMQueued object.  This instance owns this data.
	Private RtsBusy As SMSupport.RtsSemaphore

	''Condition testing variables
	Private ChgFlgLast3 As Boolean
	''' <summary>
	''' ChgFlgN is True for one cycle when its condition rose since the last cycle, and ChgFlgLastN
	''' holds that condition from the previous cycle. Flag 1 is the connection state, 2 any lamp
	''' fault, 3/4/5 the aspect 1, aspect 2 and most-restrictive lamp faults cleared, 6 any
	''' luminosity fault, and 7/8 the day and night faults cleared.
	''' </summary>
	Private ChgFlg3 As Boolean
	Private ChgFlgLast8 As Boolean
	Private ChgFlg8 As Boolean
	Private ChgFlgLast6 As Boolean
	Private ChgFlg6 As Boolean
	Private ChgFlgLast2 As Boolean
	Private ChgFlg2 As Boolean
	Private ChgFlgLast1 As Boolean
	Private ChgFlg1 As Boolean
	Private ChgFlgLast4 As Boolean
	Private ChgFlg4 As Boolean
	Private ChgFlgLast7 As Boolean
	Private ChgFlg7 As Boolean
	Private ChgFlgLast5 As Boolean
	Private ChgFlg5 As Boolean

	Private Const TickDivider As Single = 0.05F
	Private CurrentTime As SMSupport.Time
	''' <summary>
	''' Holds the IDs of states entered or exited in the current change-event cycle, each followed
	''' by "|".
	''' </summary>
	Private OperatedStates As String = ""
	Private SMStarted As Boolean
	Protected Sender As Object
	Private TheQueue As New F_SCI_LS_ReceiveSMQueue

#End Region

	'' Timing interface

	'' End of private data structures for state machine instance.

	'' End Timing interface


	'' Injected Events interface
#Region " Supports routines for Injected Events"

	Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As F_SCI_LS_Receive)
	End Sub

#End Region


#Region " Supporting routines for asynchronous entry to concurrent state machines."

#End Region

#Region " Supporting routines for synchronous entry to concurrent state machines."

#End Region

	'' End Injected Events interface

	'' Attributes interface
#Region " Routines to get and set model attributes"

	Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_SCI_LS_Receive)
		Dim Result As Integer = 0
		If Name = "RtsCurrent_F_SCI_LS_Receive" Then Result = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_LS_Receive, "RtsF_SCI_LS_Receive_States")
		If Name = "RtsCurrent_RECEIVING_SIGNAL_ASPECT" Then Result = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_RECEIVING_SIGNAL_ASPECT, "RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States")
		If Name = "RtsCurrent_RECEIVING_INTENTIONALLY_DARK" Then Result = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_RECEIVING_INTENTIONALLY_DARK, "RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States")
		If Name = "RtsCurrent_RECEIVING_LUMINOSITY" Then Result = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_RECEIVING_LUMINOSITY, "RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States")
		If Name = "RtsBusy" Then Result = SMSupport.TypeConverterBase.ConvertToString(Value, CObj(pInstance.RtsBusy), "SMSupport.RtsSemaphore")
		If Name = "RtsCurrent_F_SCI_LS_Receive" Then Result = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_LS_Receive, "RtsF_SCI_LS_Receive_States")
		If Name = "RtsCurrent_RECEIVING_SIGNAL_ASPECT" Then Result = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_RECEIVING_SIGNAL_ASPECT, "RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States")
		If Name = "RtsCurrent_RECEIVING_INTENTIONALLY_DARK" Then Result = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_RECEIVING_INTENTIONALLY_DARK, "RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States")
		If Name = "RtsCurrent_RECEIVING_LUMINOSITY" Then Result = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_RECEIVING_LUMINOSITY, "RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States")
		If Name = "RtsBusy" Then Result = SMSupport.TypeConverterBase.ConvertToString(Value, CObj(pInstance.RtsBusy), "SMSupport.RtsSemaphore")
		If Name = "$ClassID" Then Value = "83bec51a-07f0-43c2-a361-e2eb9123a820"
		If Name = "$Model" Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
		' The first entry is the count of the names that follow, and it must stay equal to the
		' number appended, 10 here.
		If Name = "$AttributeNames" Then
			Value = "10"
			Value = Value & "|RtsCurrent_F_SCI_LS_Receive"
			Value = Value & "|RtsCurrent_RECEIVING_SIGNAL_ASPECT"
			Value = Value & "|RtsCurrent_RECEIVING_INTENTIONALLY_DARK"
			Value = Value & "|RtsCurrent_RECEIVING_LUMINOSITY"
			Value = Value & "|RtsBusy"
			Value = Value & "|RtsCurrent_F_SCI_LS_Receive"
			Value = Value & "|RtsCurrent_RECEIVING_SIGNAL_ASPECT"
			Value = Value & "|RtsCurrent_RECEIVING_INTENTIONALLY_DARK"
			Value = Value & "|RtsCurrent_RECEIVING_LUMINOSITY"
			Value = Value & "|RtsBusy"
		End If
		RetValue = Result
	End Sub

	Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_SCI_LS_Receive)
		Dim Result As Integer = 0
		If Name = "RtsCurrent_F_SCI_LS_Receive" Then
			Result = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_SCI_LS_Receive, Value, "RtsF_SCI_LS_Receive_States", GetType(RtsF_SCI_LS_Receive_States))
		End If
		If Name = "RtsCurrent_RECEIVING_SIGNAL_ASPECT" Then
			Result = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_RECEIVING_SIGNAL_ASPECT, Value, "RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States", GetType(RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States))
		End If
		If Name = "RtsCurrent_RECEIVING_INTENTIONALLY_DARK" Then
			Result = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_RECEIVING_INTENTIONALLY_DARK, Value, "RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States", GetType(RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States))
		End If
		If Name = "RtsCurrent_RECEIVING_LUMINOSITY" Then
			Result = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_RECEIVING_LUMINOSITY, Value, "RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States", GetType(RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States))
		End If
		If Name = "RtsBusy" Then
			Result = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
		End If
		RetValue = Result
	End Sub

#End Region
	'' End Attributes interface

#Region " Asynchronous Entries and Transitions "

	''' Overview:
	'''     Member procedure to handle processing for an asynchronous message being dispatched to an instance of the state machine.
	''' Remarks:
	'''     This procedure is used to request asynchronous transitions that are triggered by a message.
	'''     This procedure must be called inside a critical section (ie: RtsLock(RtsBusy) and RtsUnlock(RtsBusy)).
	''' Parameters:
	'''      - None
	''' OutParameters:
	'''      - 'RetValue' - Boolean flag indicating if the message was processed.  Params contain data for processing the message.
	Private Sub RtsRunToCompletion(ByRef RetValue As Boolean,
								   Optional ByVal ChangeEventsActive As Boolean = False)

		Dim TriggeredStateName As String = Nothing

		''Start by executing if not complete.  
		If ((RtsCurrent_F_SCI_LS_Receive = RtsF_SCI_LS_Receive_States.RtsF_SCI_LS_Receive_States_RECEIVING_LIGHT_SIGNAL_COMMANDS) And
			((RtsCurrent_RECEIVING_SIGNAL_ASPECT <> F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States_NotIn_RECEIVING_SIGNAL_ASPECT) Or
			(RtsCurrent_RECEIVING_INTENTIONALLY_DARK <> F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States.RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States_NotIn_RECEIVING_INTENTIONALLY_DARK) Or
			(RtsCurrent_RECEIVING_LUMINOSITY <> F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States.RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States_NotIn_RECEIVING_LUMINOSITY))) Then

			'Lower level processing
			If (RtsCurrent_RECEIVING_SIGNAL_ASPECT = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States_RECEIVING_SIGNAL_ASPECTS) Then
				' Every lamp-fault change event ends in a self-transition that exits and re-enters
				' RECEIVING_SIGNAL_ASPECTS, and the re-entry writes "Unknown". ChgFlg2 rises on
				' the first lamp fault. ChgFlg3, ChgFlg4 and ChgFlg5 rise when the fault on aspect
				' 1, aspect 2 or most restrictive clears.
				TriggeredStateName = "fedd5a60-5864-455a-ac79-519b282680ca"
				If SenseTrigger(ChgFlg2, ChangeEventsActive, TriggeredStateName) Then
					Call RtsExit_RECEIVING_SIGNAL_ASPECTS()
					RtsNotify(Me, NotifyEnum.RtsTakeTransitionAction, "a5244828-085a-4ab6-a845-408782b088e1", 0, NullString)
					Call RtsEnter_RECEIVING_SIGNAL_ASPECTS()
					RetValue = True
					Return
				End If
			End If
			If (RtsCurrent_RECEIVING_SIGNAL_ASPECT = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States_RECEIVING_SIGNAL_ASPECTS) Then
				TriggeredStateName = "fedd5a60-5864-455a-ac79-519b282680ca"
				If SenseTrigger(ChgFlg3, ChangeEventsActive, TriggeredStateName) Then
					Call RtsExit_RECEIVING_SIGNAL_ASPECTS()
					RtsNotify(Me, NotifyEnum.RtsTakeTransitionAction, "f3594bf0-059f-4ed8-a0e2-48ba9eae0a5f", 0, NullString)
					Call RtsEnter_RECEIVING_SIGNAL_ASPECTS()
					RetValue = True
					Return
				End If
			End If
			If (RtsCurrent_RECEIVING_SIGNAL_ASPECT = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States_RECEIVING_SIGNAL_ASPECTS) Then
				TriggeredStateName = "fedd5a60-5864-455a-ac79-519b282680ca"
				If SenseTrigger(ChgFlg4, ChangeEventsActive, TriggeredStateName) Then
					Call RtsExit_RECEIVING_SIGNAL_ASPECTS()
					RtsNotify(Me, NotifyEnum.RtsTakeTransitionAction, "7c24f2cd-d974-4a4f-9c70-40d1e416b582", 0, NullString)
					Call RtsEnter_RECEIVING_SIGNAL_ASPECTS()
					RetValue = True
					Return
				End If
			End If
			If (RtsCurrent_RECEIVING_SIGNAL_ASPECT = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States_RECEIVING_SIGNAL_ASPECTS) Then
				TriggeredStateName = "fedd5a60-5864-455a-ac79-519b282680ca"
				If SenseTrigger(ChgFlg5, ChangeEventsActive, TriggeredStateName) Then
					Call RtsExit_RECEIVING_SIGNAL_ASPECTS()
					RtsNotify(Me, NotifyEnum.RtsTakeTransitionAction, "dde55f2d-1ec6-480c-83a0-f429f7f934df", 0, NullString)
					Call RtsEnter_RECEIVING_SIGNAL_ASPECTS()
					RetValue = True
					Return
				End If
			End If
			If (RtsCurrent_RECEIVING_LUMINOSITY = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States.RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States_RECEIVING_LUMINOSITY_1) Then
				' Luminosity follows the same pattern, and re-entry writes "Unknown". ChgFlg6
				' rises on the first luminosity fault; ChgFlg7 and ChgFlg8 rise when the day or
				' night fault clears. The intentionally dark region has no change-event
				' transitions.
				TriggeredStateName = "37eb21bc-ea32-4ebc-9742-bcdd88c5b2e2"
				If SenseTrigger(ChgFlg6, ChangeEventsActive, TriggeredStateName) Then
					Call RtsExit_RECEIVING_LUMINOSITY_1()
					RtsNotify(Me, NotifyEnum.RtsTakeTransitionAction, "f8a2e25b-800c-4ac1-9201-0b593317dcfc", 0, NullString)
					Call RtsEnter_RECEIVING_LUMINOSITY_1()
					RetValue = True
					Return
				End If
			End If
			If (RtsCurrent_RECEIVING_LUMINOSITY = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States.RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States_RECEIVING_LUMINOSITY_1) Then
				TriggeredStateName = "37eb21bc-ea32-4ebc-9742-bcdd88c5b2e2"
				If SenseTrigger(ChgFlg7, ChangeEventsActive, TriggeredStateName) Then
					Call RtsExit_RECEIVING_LUMINOSITY_1()
					RtsNotify(Me, NotifyEnum.RtsTakeTransitionAction, "86cc46ed-49c4-444f-b856-f30c4339e07a", 0, NullString)
					Call RtsEnter_RECEIVING_LUMINOSITY_1()
					RetValue = True
					Return
				End If
			End If
			If (RtsCurrent_RECEIVING_LUMINOSITY = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States.RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States_RECEIVING_LUMINOSITY_1) Then
				TriggeredStateName = "37eb21bc-ea32-4ebc-9742-bcdd88c5b2e2"
				If SenseTrigger(ChgFlg8, ChangeEventsActive, TriggeredStateName) Then
					Call RtsExit_RECEIVING_LUMINOSITY_1()
					RtsNotify(Me, NotifyEnum.RtsTakeTransitionAction, "e1dbfd97-e295-4541-a3cb-b3f381d96ffa", 0, NullString)
					Call RtsEnter_RECEIVING_LUMINOSITY_1()
					RetValue = True
					Return
				End If
			End If
		End If
		' This is the initial transition. It does not go through SenseTrigger, so it fires on the
		' first call of any kind while the machine is NotIn. It is the only transition a
		' command-driven run (ChangeEventsActive False) can take.
		If (RtsCurrent_F_SCI_LS_Receive = RtsF_SCI_LS_Receive_States.RtsF_SCI_LS_Receive_States_NotIn_F_SCI_LS_Receive) Then
			TriggeredStateName = "183af08e-6813-4be9-b482-37dbccf96bfc"
			RtsNotify(Me, NotifyEnum.RtsEnterState, "183af08e-6813-4be9-b482-37dbccf96bfc", 0, NullString)
			RtsNotify(Me, NotifyEnum.RtsExitState, "183af08e-6813-4be9-b482-37dbccf96bfc", 0, NullString)
			RtsNotify(Me, NotifyEnum.RtsTakeTransitionAction, "1d059077-4de1-48e9-8cba-e34f5e0f271b", 0, NullString)
			Call RtsDefault_RECEIVING_LIGHT_SIGNAL_COMMANDS()
			RetValue = True
			Return
		End If

		'' Process higher level states within the same concurrent region.
		If (RtsCurrent_F_SCI_LS_Receive = RtsF_SCI_LS_Receive_States.RtsF_SCI_LS_Receive_States_RECEIVING_LIGHT_SIGNAL_COMMANDS) Then
			TriggeredStateName = "065a0324-6e96-4e64-8eac-63f7c429a2c3"
			' A connection-state edge exits the whole composite and re-enters it through its
			' defaults. All three outputs return to "Unknown", False and "Unknown", and every
			' state is listed in OperatedStates for the rest of the cycle.
			If SenseTrigger(ChgFlg1, ChangeEventsActive, TriggeredStateName) Then
				Call RtsExit_RECEIVING_LIGHT_SIGNAL_COMMANDS()
				RtsNotify(Me, NotifyEnum.RtsTakeTransitionAction, "0937f664-1a74-402a-93f2-b3a63d4eeb67", 0, NullString)
				Call RtsDefault_RECEIVING_LIGHT_SIGNAL_COMMANDS()
				RetValue = True
				Return
			End If
		End If

		RetValue = False

	End Sub

	''' Overview:
	'''     Default entrance to the state machine SMGenerator.
	''' Remarks:
	'''      - Initializes the state machine, enters Default states and lets the SMGenerator get to stable state.
	''' Parameters:
	'''     'SingleStep' - True if running a single step, false if running non-stop for a while. 
	Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
		SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
		SimInitialize()
		CurrentTime = New SMSupport.Time
		RtsNotifySynchronous(Me, NotifyEnum.RtsInjectedEvent, "83bec51a-07f0-43c2-a361-e2eb9123a820", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)

		' The semaphore is created and held while the state fields are reset. It must exist before
		' any command arrives, because the command entry points lock it.
		RtsBase.RtsCreateSemaphore(RtsBusy)
		RtsBase.RtsLock(RtsBusy)

		''At beginning, no state machine is active.
		RtsCurrent_F_SCI_LS_Receive = RtsF_SCI_LS_Receive_States.RtsF_SCI_LS_Receive_States_NotIn_F_SCI_LS_Receive
		RtsCurrent_RECEIVING_SIGNAL_ASPECT = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States_NotIn_RECEIVING_SIGNAL_ASPECT
		RtsCurrent_RECEIVING_INTENTIONALLY_DARK = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States.RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States_NotIn_RECEIVING_INTENTIONALLY_DARK
		RtsCurrent_RECEIVING_LUMINOSITY = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States.RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States_NotIn_RECEIVING_LUMINOSITY

		RtsBase.RtsUnlock(RtsBusy)

	End Sub

	''' Overview:
	'''     Routine to force the removal of all instance elements from the run-time system.  
	Public Sub SMGTerminate()
		RtsUnregister(Me)
	End Sub

#End Region

#Region " Asynchronous Entry Procedures "

	''' Overview:
	'''     Enter procedure to handle asynchronous entry to the state 'RECEIVING_LIGHT_SIGNAL_COMMANDS' 
	''' Remarks:
	'''     This operation calls RunToCompletion to evaluate the guards on outgoing transitions
	'''     and then executes the enclosed statements of an active transition.
	'''     This procedure must be called inside a critical section (ie: RtsLock(RtsBusy) and RtsUnlock(RtsBusy)).
	''' Parameters:
	'''      None
	Private Sub RtsEnter_RECEIVING_LIGHT_SIGNAL_COMMANDS()

		' The trailing "|" delimits entries, and the Contains check keeps one entry per state.
		If Not OperatedStates.Contains("065a0324-6e96-4e64-8eac-63f7c429a2c3|") Then OperatedStates &= "065a0324-6e96-4e64-8eac-63f7c429a2c3|"

		RtsNotify(Me, NotifyEnum.RtsEnterState, "065a0324-6e96-4e64-8eac-63f7c429a2c3", 0, NullString)

		SimCore.EnterState("065a0324-6e96-4e64-8eac-63f7c429a2c3", "RECEIVING_LIGHT_SIGNAL_COMMANDS")

		RtsCurrent_F_SCI_LS_Receive = RtsF_SCI_LS_Receive_States.RtsF_SCI_LS_Receive_States_RECEIVING_LIGHT_SIGNAL_COMMANDS

	End Sub

	''' Overview:
	'''     Enter procedure to handle asynchronous entry to the state 'RECEIVING_SIGNAL_ASPECTS' 
	''' Remarks:
	'''     This operation calls RunToCompletion to evaluate the guards on outgoing transitions
	'''     and then executes the enclosed statements of an active transition.
	'''     This procedure must be called inside a critical section (ie: RtsLock(RtsBusy) and RtsUnlock(RtsBusy)).
	''' Parameters:
	'''      None
	Private Sub RtsEnter_RECEIVING_SIGNAL_ASPECTS()

		If Not OperatedStates.Contains("fedd5a60-5864-455a-ac79-519b282680ca|") Then OperatedStates &= "fedd5a60-5864-455a-ac79-519b282680ca|"

		RtsNotify(Me, NotifyEnum.RtsEnterState, "fedd5a60-5864-455a-ac79-519b282680ca", 0, NullString)

		SimCore.EnterState("fedd5a60-5864-455a-ac79-519b282680ca", "RECEIVING_LIGHT_SIGNAL_COMMANDS::RECEIVING SIGNAL ASPECT::RECEIVING_SIGNAL_ASPECTS")

		' This runs on every entry, including the self-transitions in RtsRunToCompletion, so every
		' such reset writes "Unknown" to the aspect output.
		RtsCurrent_RECEIVING_SIGNAL_ASPECT = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States_RECEIVING_SIGNAL_ASPECTS

		' -- VB.NET -- 
		d2out_Required_Signal_Aspect.SetValue("Unknown")

	End Sub

	''' Overview:
	'''     Enter procedure to handle asynchronous entry to the state 'RECEIVING_INTENTIONALLY_DARK' 
	''' Remarks:
	'''     This operation calls RunToCompletion to evaluate the guards on outgoing transitions
	'''     and then executes the enclosed statements of an active transition.
	'''     This procedure must be called inside a critical section (ie: RtsLock(RtsBusy) and RtsUnlock(RtsBusy)).
	''' Parameters:
	'''      None
	Private Sub RtsEnter_RECEIVING_INTENTIONALLY_DARK_1()

		If Not OperatedStates.Contains("76e6f1f3-17cf-4327-8a5c-de81bfa8a699|") Then OperatedStates &= "76e6f1f3-17cf-4327-8a5c-de81bfa8a699|"

		RtsNotify(Me, NotifyEnum.RtsEnterState, "76e6f1f3-17cf-4327-8a5c-de81bfa8a699", 0, NullString)

		SimCore.EnterState("76e6f1f3-17cf-4327-8a5c-de81bfa8a699", "RECEIVING_LIGHT_SIGNAL_COMMANDS::RECEIVING INTENTIONALLY DARK::RECEIVING_INTENTIONALLY_DARK")

		RtsCurrent_RECEIVING_INTENTIONALLY_DARK = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States.RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States_RECEIVING_INTENTIONALLY_DARK_1

		' -- VB.NET -- 
		d3out_Required_Intentionally_Dark.SetValue(False)

	End Sub

	''' Overview:
	'''     Enter procedure to handle asynchronous entry to the state 'RECEIVING_LUMINOSITY' 
	''' Remarks:
	'''     This operation calls RunToCompletion to evaluate the guards on outgoing transitions
	'''     and then executes the enclosed statements of an active transition.
	'''     This procedure must be called inside a critical section (ie: RtsLock(RtsBusy) and RtsUnlock(RtsBusy)).
	''' Parameters:
	'''      None
	Private Sub RtsEnter_RECEIVING_LUMINOSITY_1()

		If Not OperatedStates.Contains("37eb21bc-ea32-4ebc-9742-bcdd88c5b2e2|") Then OperatedStates &= "37eb21bc-ea32-4ebc-9742-bcdd88c5b2e2|"

		RtsNotify(Me, NotifyEnum.RtsEnterState, "37eb21bc-ea32-4ebc-9742-bcdd88c5b2e2", 0, NullString)

		SimCore.EnterState("37eb21bc-ea32-4ebc-9742-bcdd88c5b2e2", "RECEIVING_LIGHT_SIGNAL_COMMANDS::RECEIVING LUMINOSITY::RECEIVING_LUMINOSITY")

		RtsCurrent_RECEIVING_LUMINOSITY = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States.RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States_RECEIVING_LUMINOSITY_1

		' -- VB.NET -- 
		d11out_Required_Luminosity.SetValue("Unknown")

	End Sub

#End Region

#Region " Synchronous Entry Procedures "

#End Region

#Region " Exit Procedures "

	''' Overview:
	'''     Exit procedure to handle leaving state 'RECEIVING_LIGHT_SIGNAL_COMMANDS' 
	''' Remarks:
	'''     Exited on transition to parent state 'RECEIVING_SIGNAL_ASPECTS'
	'''		Exited on transition to parent state 'RECEIVING_INTENTIONALLY_DARK'
	'''		Exited on transition to parent state 'RECEIVING_LUMINOSITY'
	'''     This procedure must be called inside a critical section (ie: RtsLock(RtsBusy) and RtsUnlock(RtsBusy)).
	''' Parameters:
	'''      None
	Private Sub RtsExit_RECEIVING_LIGHT_SIGNAL_COMMANDS()

		' Guarded so that a call while the state is not active does nothing.
		If (RtsCurrent_F_SCI_LS_Receive = RtsF_SCI_LS_Receive_States.RtsF_SCI_LS_Receive_States_RECEIVING_LIGHT_SIGNAL_COMMANDS) Then

			RtsNotify(Me, NotifyEnum.RtsExitState, "065a0324-6e96-4e64-8eac-63f7c429a2c3", 0, NullString)

			''This common routine is also called by ancestor exits to exit all substates that are currently active.
			Call RtsExitSSOf_RECEIVING_LIGHT_SIGNAL_COMMANDS()

		End If
	End Sub

	''' Overview:
	'''     Exit procedure to handle leaving state 'RECEIVING_SIGNAL_ASPECTS' 
	''' Remarks:
	'''     Exited on transition to parent state 'RECEIVING_SIGNAL_ASPECT'
	'''     This procedure must be called inside a critical section (ie: RtsLock(RtsBusy) and RtsUnlock(RtsBusy)).
	''' Parameters:
	'''      None
	Private Sub RtsExit_RECEIVING_SIGNAL_ASPECTS()

		If (RtsCurrent_RECEIVING_SIGNAL_ASPECT = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States_RECEIVING_SIGNAL_ASPECTS) Then

			RtsNotify(Me, NotifyEnum.RtsExitState, "fedd5a60-5864-455a-ac79-519b282680ca", 0, NullString)

			''This common routine is also called by ancestor exits to exit all substates that are currently active.
			Call RtsExitSSOf_RECEIVING_SIGNAL_ASPECTS()

		End If
	End Sub

	''' Overview:
	'''     Exit procedure to handle leaving state 'RECEIVING_INTENTIONALLY_DARK' 
	''' Remarks:
	'''     Exited on transition to parent state 'RECEIVING_INTENTIONALLY_DARK'
	'''     This procedure must be called inside a critical section (ie: RtsLock(RtsBusy) and RtsUnlock(RtsBusy)).
	''' Parameters:
	'''      None
	Private Sub RtsExit_RECEIVING_INTENTIONALLY_DARK_1()

		If (RtsCurrent_RECEIVING_INTENTIONALLY_DARK = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States.RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States_RECEIVING_INTENTIONALLY_DARK_1) Then

			RtsNotify(Me, NotifyEnum.RtsExitState, "76e6f1f3-17cf-4327-8a5c-de81bfa8a699", 0, NullString)

			''This common routine is also called by ancestor exits to exit all substates that are currently active.
			Call RtsExitSSOf_RECEIVING_INTENTIONALLY_DARK_1()

		End If
	End Sub

	''' Overview:
	'''     Exit procedure to handle leaving state 'RECEIVING_LUMINOSITY' 
	''' Remarks:
	'''     Exited on transition to parent state 'RECEIVING_LUMINOSITY'
	'''     This procedure must be called inside a critical section (ie: RtsLock(RtsBusy) and RtsUnlock(RtsBusy)).
	''' Parameters:
	'''      None
	Private Sub RtsExit_RECEIVING_LUMINOSITY_1()

		If (RtsCurrent_RECEIVING_LUMINOSITY = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States.RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States_RECEIVING_LUMINOSITY_1) Then

			RtsNotify(Me, NotifyEnum.RtsExitState, "37eb21bc-ea32-4ebc-9742-bcdd88c5b2e2", 0, NullString)

			''This common routine is also called by ancestor exits to exit all substates that are currently active.
			Call RtsExitSSOf_RECEIVING_LUMINOSITY_1()

		End If
	End Sub

#End Region

#Region " Default Entry Procedures "

	''' Overview:
	'''     Enter state 'RECEIVING_SIGNAL_ASPECTS' to initialize state machine before default entry.
	''' Remarks:
	'''     Sets current active state to State_RECEIVING_SIGNAL_ASPECTS.
	''' Parameters:
	'''      None
	Private Sub RtsDefault_RECEIVING_SIGNAL_ASPECT()
		RtsNotify(Me, NotifyEnum.RtsEnterState, "0ba7d58a-49ba-429b-9f3e-766d3c2d276b", 0, NullString)
		RtsNotify(Me, NotifyEnum.RtsExitState, "0ba7d58a-49ba-429b-9f3e-766d3c2d276b", 0, NullString)
		RtsNotify(Me, NotifyEnum.RtsTakeTransitionAction, "15fe158c-952a-4e04-9281-67e3adbafc07", 0, NullString)
		Call RtsEnter_RECEIVING_SIGNAL_ASPECTS()
	End Sub

	''' Overview:
	'''     Enter state 'RECEIVING_LIGHT_SIGNAL_COMMANDS' to initialize state machine before default entry.
	''' Remarks:
	'''     Sets current active state to State_RECEIVING_LIGHT_SIGNAL_COMMANDS.
	''' Parameters:
	'''      None
	Private Sub RtsDefault_RECEIVING_LIGHT_SIGNAL_COMMANDS()
		' The parent is entered before the regions, so RtsCurrent_F_SCI_LS_Receive is already
		' active while the region defaults run. Regions are entered in the order aspect, dark,
		' luminosity, each writing its default output.
		Call RtsEnter_RECEIVING_LIGHT_SIGNAL_COMMANDS()
		Call RtsDefault_RECEIVING_SIGNAL_ASPECT()
		Call RtsDefault_RECEIVING_INTENTIONALLY_DARK()
		Call RtsDefault_RECEIVING_LUMINOSITY()
	End Sub

	''' Overview:
	'''     Enter state 'RECEIVING_INTENTIONALLY_DARK' to initialize state machine before default entry.
	''' Remarks:
	'''     Sets current active state to State_RECEIVING_INTENTIONALLY_DARK.
	''' Parameters:
	'''      None
	Private Sub RtsDefault_RECEIVING_INTENTIONALLY_DARK()
		RtsNotify(Me, NotifyEnum.RtsEnterState, "509228e4-437d-414f-a657-2351599686b2", 0, NullString)
		RtsNotify(Me, NotifyEnum.RtsExitState, "509228e4-437d-414f-a657-2351599686b2", 0, NullString)
		RtsNotify(Me, NotifyEnum.RtsTakeTransitionAction, "5cf902bd-2fc8-4601-96da-3d63404f6409", 0, NullString)
		Call RtsEnter_RECEIVING_INTENTIONALLY_DARK_1()
	End Sub

	''' Overview:
	'''     Enter state 'RECEIVING_LUMINOSITY' to initialize state machine before default entry.
	''' Remarks:
	'''     Sets current active state to State_RECEIVING_LUMINOSITY.
	''' Parameters:
	'''      None
	Private Sub RtsDefault_RECEIVING_LUMINOSITY()
		RtsNotify(Me, NotifyEnum.RtsEnterState, "d446ec7d-77e6-4c2f-aaae-5b99192bb654", 0, NullString)
		RtsNotify(Me, NotifyEnum.RtsExitState, "d446ec7d-77e6-4c2f-aaae-5b99192bb654", 0, NullString)
		RtsNotify(Me, NotifyEnum.RtsTakeTransitionAction, "59597052-9cf2-49fc-8ace-2dd55bc436f9", 0, NullString)
		Call RtsEnter_RECEIVING_LUMINOSITY_1()
	End Sub

#End Region

	'' Action execution interface.

#Region " Supporting routines for actions "

#Region " Support routines for actions that invoke operations."

#End Region

#Region " Support routines for stored procedures."

#End Region

#End Region

	'' End of action execution interface.

	'' Command interface.
#Region " Supporting routines for processing messages analyzed from the external queue. "

	''' Overview:
	'''     Member function to process a message analyzed from the external queue.
	''' Remarks:
	'''     Determines validity of receiving the message type in the current state of the state machine.
	'''     If the message is valid (i.e.: enabled), then it calls RtsRunToCompletion to process the message and possibly
	'''     run through related states.
	'''     This function must be called inside a critical section (ie: RtsLock(RtsBusy) and RtsUnlock(RtsBusy)).
	''' Parameters:
	'''     Param_Cd_Indicate_Signal_Aspect - Message containing data to process.
	'''     Param_Cd_Set_Luminosity - Message containing data to process.
	''' OutParameters:
	'''     RetValue - True if executed during this or a previous call, false if not.
	Public Sub RtsCd_Indicate_Signal_Aspect(ByVal CommandedSignalAspectState As SignalAspectControlableState, ByVal CommandedDarkState As Boolean)
		Dim LocalRetValue As Boolean = False
		RtsBase.RtsLock(RtsBusy)
		Call RtsCd_Indicate_Signal_Aspect_In_F_SCI_LS_Receive(LocalRetValue, CommandedSignalAspectState, CommandedDarkState)
		' Forced to True so the loop runs at least once whether or not the command was consumed.
		' Change events are inactive here, so only the initial transition can fire.
		LocalRetValue = True
		Do While LocalRetValue
			Call RtsRunToCompletion(LocalRetValue)
		Loop
		' Unlocked only after the run-to-completion loop, so the command and any steps it enables
		' complete inside one critical section.
		RtsBase.RtsUnlock(RtsBusy)
	End Sub
	Public Sub RtsCd_Set_Luminosity(ByVal CommandedLuminosityState As LuminosityState)
		Dim LocalRetValue As Boolean = False
		RtsBase.RtsLock(RtsBusy)
		Call RtsCd_Set_Luminosity_In_F_SCI_LS_Receive(LocalRetValue, CommandedLuminosityState)
		LocalRetValue = True
		Do While LocalRetValue
			Call RtsRunToCompletion(LocalRetValue)
		Loop
		RtsBase.RtsUnlock(RtsBusy)
	End Sub

	Private Sub RtsCd_Indicate_Signal_Aspect_In_F_SCI_LS_Receive(ByRef RetValue As Boolean, ByVal CommandedSignalAspectState As SignalAspectControlableState, ByVal CommandedDarkState As Boolean)


		If (RtsCurrent_F_SCI_LS_Receive = RtsF_SCI_LS_Receive_States.RtsF_SCI_LS_Receive_States_RECEIVING_LIGHT_SIGNAL_COMMANDS) Then
			Call RtsCd_Indicate_Signal_Aspect_In_RECEIVING_LIGHT_SIGNAL_COMMANDS(RetValue, CommandedSignalAspectState, CommandedDarkState)
			If RetValue Then
				RetValue = True
				Return
			End If
		End If
		RetValue = False

	End Sub

	Private Sub RtsCd_Indicate_Signal_Aspect_In_RECEIVING_LIGHT_SIGNAL_COMMANDS(ByRef RetValue As Boolean, ByVal CommandedSignalAspectState As SignalAspectControlableState, ByVal CommandedDarkState As Boolean)

		Dim LocalRetValue As Boolean = False

		' Both concurrent regions see the same command, and it counts as consumed if either region
		' takes a transition. LocalRetValue can be reused because each callee assigns it on every
		' path.
		Call RtsCd_Indicate_Signal_Aspect_In_RECEIVING_SIGNAL_ASPECT(LocalRetValue, CommandedSignalAspectState, CommandedDarkState)
		RetValue = RetValue Or LocalRetValue
		Call RtsCd_Indicate_Signal_Aspect_In_RECEIVING_INTENTIONALLY_DARK(LocalRetValue, CommandedSignalAspectState, CommandedDarkState)
		RetValue = RetValue Or LocalRetValue
		If RetValue Then
			Return
		End If
		RetValue = False


	End Sub

	Private Sub RtsCd_Indicate_Signal_Aspect_In_RECEIVING_INTENTIONALLY_DARK(ByRef RetValue As Boolean, ByVal CommandedSignalAspectState As SignalAspectControlableState, ByVal CommandedDarkState As Boolean)

		If (RtsCurrent_RECEIVING_INTENTIONALLY_DARK = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States.RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States_RECEIVING_INTENTIONALLY_DARK_1) Then
			' Dark is required only when the command asks for it and the intentionally-dark input
			' is latched True. A dark command without that input matches neither branch, leaves
			' the output unchanged and reports the command as not consumed.
			If (CommandedDarkState And D4in_Con_Intentionally_Dark.GetLatchedValue()) Then
				RtsNotify(Me, NotifyEnum.RtsTakeTransitionAction, "f7101baf-7586-4ea9-bf4e-362cd85c6d0d", 0, NullString)
				
				' -- VB.NET -- 
				d3out_Required_Intentionally_Dark.SetValue(True)

				RetValue = True
				Return
			End If
			If (Not CommandedDarkState) Then
				RtsNotify(Me, NotifyEnum.RtsTakeTransitionAction, "48b0e3c1-0b8e-4269-80e1-ae288e700cc1", 0, NullString)
				
				' -- VB.NET -- 
				d3out_Required_Intentionally_Dark.SetValue(False)

				RetValue = True
				Return
			End If
		End If
		RetValue = False

	End Sub

	Private Sub RtsCd_Indicate_Signal_Aspect_In_RECEIVING_SIGNAL_ASPECT(ByRef RetValue As Boolean, ByVal CommandedSignalAspectState As SignalAspectControlableState, ByVal CommandedDarkState As Boolean)


		If (RtsCurrent_RECEIVING_SIGNAL_ASPECT = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States_RECEIVING_SIGNAL_ASPECTS) Then
			' Aspect values other than these three leave the output unchanged and return False.
			If (CommandedSignalAspectState = SignalAspectControlableState.Signal_Aspect_1) Then
				RtsNotify(Me, NotifyEnum.RtsTakeTransitionAction, "bac86a68-fd8b-44cf-9cfe-1bd51c277695", 0, NullString)
				
				' -- VB.NET -- 
				d2out_Required_Signal_Aspect.SetValue("Signal Aspect 1")

				RetValue = True
				Return
			End If
			If (CommandedSignalAspectState = SignalAspectControlableState.Most_Restrict_Aspect) Then
				RtsNotify(Me, NotifyEnum.RtsTakeTransitionAction, "6fb48855-1542-47c2-a67e-a1615d8c8ed2", 0, NullString)
				
				' -- VB.NET -- 
				d2out_Required_Signal_Aspect.SetValue("Most Restrict Aspect")

				RetValue = True
				Return
			End If
			If (CommandedSignalAspectState = SignalAspectControlableState.Signal_Aspect_2) Then
				RtsNotify(Me, NotifyEnum.RtsTakeTransitionAction, "79054444-d5bc-4a5b-9c1e-bb2381e6eff6", 0, NullString)
				
				' -- VB.NET -- 
				d2out_Required_Signal_Aspect.SetValue("Signal Aspect 2")

				RetValue = True
				Return
			End If
		End If
		RetValue = False

	End Sub
	Private Sub RtsCd_Set_Luminosity_In_F_SCI_LS_Receive(ByRef RetValue As Boolean, ByVal CommandedLuminosityState As LuminosityState)


		If (RtsCurrent_F_SCI_LS_Receive = RtsF_SCI_LS_Receive_States.RtsF_SCI_LS_Receive_States_RECEIVING_LIGHT_SIGNAL_COMMANDS) Then
			Call RtsCd_Set_Luminosity_In_RECEIVING_LIGHT_SIGNAL_COMMANDS(RetValue, CommandedLuminosityState)
			If RetValue Then
				RetValue = True
				Return
			End If
		End If
		RetValue = False

	End Sub

	Private Sub RtsCd_Set_Luminosity_In_RECEIVING_LIGHT_SIGNAL_COMMANDS(ByRef RetValue As Boolean, ByVal CommandedLuminosityState As LuminosityState)

		Dim LocalRetValue As Boolean = False

		Call RtsCd_Set_Luminosity_In_RECEIVING_LUMINOSITY(LocalRetValue, CommandedLuminosityState)
		RetValue = RetValue Or LocalRetValue
		If RetValue Then
			Return
		End If
		RetValue = False


	End Sub

	Private Sub RtsCd_Set_Luminosity_In_RECEIVING_LUMINOSITY(ByRef RetValue As Boolean, ByVal CommandedLuminosityState As LuminosityState)


		If (RtsCurrent_RECEIVING_LUMINOSITY = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States.RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States_RECEIVING_LUMINOSITY_1) Then
			' Luminosity values other than Day and Night leave the output unchanged and return
			' False.
			If (CommandedLuminosityState = LuminosityState.Day) Then
				RtsNotify(Me, NotifyEnum.RtsTakeTransitionAction, "21b528f4-97cb-4078-99a3-eba4faad16e9", 0, NullString)
				
				' -- VB.NET -- 
				d11out_Required_Luminosity.SetValue("Day")

				RetValue = True
				Return
			End If
			If (CommandedLuminosityState = LuminosityState.Night) Then
				RtsNotify(Me, NotifyEnum.RtsTakeTransitionAction, "6017dfc3-22ee-411b-ba1a-90dd0e1c4a04", 0, NullString)
				
				' -- VB.NET -- 
				d11out_Required_Luminosity.SetValue("Night")

				RetValue = True
				Return
			End If
		End If
		RetValue = False

	End Sub

#End Region

	'' End of command interface.

#Region " Supporting routines for exiting the super-state that encloses all paths currently active at the super-state level. "

	''' Overview:
	'''     Exit procedure to handle leaving state 'F_SCI_LS_Receive_States' 
	''' Remarks:
	'''     This operation exits all active states within this state machine instance (ie: exits the super-state of the machine).
	'''     It is placed in a separate procedure so that it can be called both from the Exit procedure for 
	'''     this state machine instance and from a higher level machine that is superior and enclosing this instance.
	'''     The path formed by the active states in this instance are removed from the run-time system (ie: run-to-completion is exited).
	'''     This procedure must be called inside a critical section (ie: RtsLock(RtsBusy) and RtsUnlock(RtsBusy)).
	''' Parameters:
	'''      None
	Private Sub RtsExitSSOf_RECEIVING_LIGHT_SIGNAL_COMMANDS()

		If Not OperatedStates.Contains("065a0324-6e96-4e64-8eac-63f7c429a2c3|") Then OperatedStates &= "065a0324-6e96-4e64-8eac-63f7c429a2c3|"

		Select Case RtsCurrent_RECEIVING_SIGNAL_ASPECT
			Case F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States_RECEIVING_SIGNAL_ASPECTS
				Call RtsExit_RECEIVING_SIGNAL_ASPECTS()
			Case Else

		End Select
		' Each region is forced to NotIn after its exit, because the leaf exit procedures do not
		' change the current state themselves.
		RtsCurrent_RECEIVING_SIGNAL_ASPECT = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States.RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States_NotIn_RECEIVING_SIGNAL_ASPECT
		Select Case RtsCurrent_RECEIVING_INTENTIONALLY_DARK
			Case F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States.RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States_RECEIVING_INTENTIONALLY_DARK_1
				Call RtsExit_RECEIVING_INTENTIONALLY_DARK_1()
			Case Else

		End Select
		RtsCurrent_RECEIVING_INTENTIONALLY_DARK = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States.RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States_NotIn_RECEIVING_INTENTIONALLY_DARK
		Select Case RtsCurrent_RECEIVING_LUMINOSITY
			Case F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States.RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States_RECEIVING_LUMINOSITY_1
				Call RtsExit_RECEIVING_LUMINOSITY_1()
			Case Else

		End Select
		RtsCurrent_RECEIVING_LUMINOSITY = F_SCI_LS_Receive.RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States.RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States_NotIn_RECEIVING_LUMINOSITY

	End Sub

	''' Overview:
	'''     Exit procedure to handle leaving state 'RECEIVING_SIGNAL_ASPECTS' 
	''' Remarks:
	'''     This operation exits all active states within this state machine instance (ie: exits the super-state of the machine).
	'''     It is placed in a separate procedure so that it can be called both from the Exit procedure for 
	'''     this state machine instance and from a higher level machine that is superior and enclosing this instance.
	'''     The path formed by the active states in this instance are removed from the run-time system (ie: run-to-completion is exited).
	'''     This procedure must be called inside a critical section (ie: RtsLock(RtsBusy) and RtsUnlock(RtsBusy)).
	''' Parameters:
	'''      None
	Private Sub RtsExitSSOf_RECEIVING_SIGNAL_ASPECTS()

		If Not OperatedStates.Contains("fedd5a60-5864-455a-ac79-519b282680ca|") Then OperatedStates &= "fedd5a60-5864-455a-ac79-519b282680ca|"

	End Sub

	''' Overview:
	'''     Exit procedure to handle leaving state 'RECEIVING_INTENTIONALLY_DARK' 
	''' Remarks:
	'''     This operation exits all active states within this state machine instance (ie: exits the super-state of the machine).
	'''     It is placed in a separate procedure so that it can be called both from the Exit procedure for 
	'''     this state machine instance and from a higher level machine that is superior and enclosing this instance.
	'''     The path formed by the active states in this instance are removed from the run-time system (ie: run-to-completion is exited).
	'''     This procedure must be called inside a critical section (ie: RtsLock(RtsBusy) and RtsUnlock(RtsBusy)).
	''' Parameters:
	'''      None
	Private Sub RtsExitSSOf_RECEIVING_INTENTIONALLY_DARK_1()

		If Not OperatedStates.Contains("76e6f1f3-17cf-4327-8a5c-de81bfa8a699|") Then OperatedStates &= "76e6f1f3-17cf-4327-8a5c-de81bfa8a699|"

	End Sub

	''' Overview:
	'''     Exit procedure to handle leaving state 'RECEIVING_LUMINOSITY' 
	''' Remarks:
	'''     This operation exits all active states within this state machine instance (ie: exits the super-state of the machine).
	'''     It is placed in a separate procedure so that it can be called both from the Exit procedure for 
	'''     this state machine instance and from a higher level machine that is superior and enclosing this instance.
	'''     The path formed by the active states in this instance are removed from the run-time system (ie: run-to-completion is exited).
	'''     This procedure must be called inside a critical section (ie: RtsLock(RtsBusy) and RtsUnlock(RtsBusy)).
	''' Parameters:
	'''      None
	Private Sub RtsExitSSOf_RECEIVING_LUMINOSITY_1()

		If Not OperatedStates.Contains("37eb21bc-ea32-4ebc-9742-bcdd88c5b2e2|") Then OperatedStates &= "37eb21bc-ea32-4ebc-9742-bcdd88c5b2e2|"

	End Sub

#End Region


	''' Overview:
	'''     Processes one step of the state machine during one step of simulation.
	''' Remarks:
	'''     Computes a time value for the next execution of this instance.<para/>
	'''     Called from StartSMClass to run one step of the state machine during one step of simulation.
	''' Parameters:
	'''     'NewCurrentTime' - Current simulation time.
	''' OutParameters:
	'''     'TTL' - Next time to run this instance.
	Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
		' The next-run time is the same whatever state is active.
		Dim LocalTTL As SMSupport.Duration = CType(10000.0, SMSupport.Duration)
		CurrentTime = NewCurrentTime

		TTL = LocalTTL
	End Sub

	''' Overview:
	'''     Processes one step of the state machine during one step of simulation.
	''' Remarks:
	'''     This method should only be called when continuous time is not active for any instances of classifiers 
	'''     that operate in the default model.  It provides time and message semantics similar to other run-to-completion paradigms.<para/>
	Public Overloads Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
		' The initial entry runs here on the first step, not in SMGInitialize, so the default
		' outputs are first written by the first SMQueueStep.
		If Not SMStarted Then
			Dim ContinueRTC As Boolean = True
			Do While ContinueRTC
				Call RtsRunToCompletion(ContinueRTC)
			Loop
			SMStarted = True
		End If
		' Queued commands are dispatched before change events run, so in the same step the fault
		' reset wins. Example: a command writes "Signal Aspect 1", then a rising lamp fault
		' re-enters RECEIVING_SIGNAL_ASPECTS and writes "Unknown".
		Dim mq As SMSupport.SMQueue = GetQueue()
		Call mq.DispatchAllExisting(Me)
		SMStep(CurrentTime, TTL)
		Call RunChangeEvents()
	End Sub

	Public Sub RunChangeEvents()
		Dim ContinueRTC As Boolean = False
		Dim ExprA As Boolean
		Dim ExprB As Boolean
		Dim ExprC As Boolean
		Dim ExprD As Boolean
		Dim ExprE As Boolean
		Dim ExprF As Boolean
		Dim ExprG As Boolean
		Dim ExprH As Boolean

		ExprA = Not D4in_Fault_Lamps_Aspect_1.GetLatchedValue()
		ChgFlg3 = Me.EvalTrigger(ExprA, ChgFlgLast3)
		ExprB = Not D14in_Luminosity_Night_Fault.GetLatchedValue()
		ChgFlg8 = Me.EvalTrigger(ExprB, ChgFlgLast8)
		' True while either luminosity fault is present. Example: with the day fault already set,
		' the night fault rises; ExprC stays True, so ChgFlg6 does not fire, and ExprB falls, so
		' nothing resets. Clearing only the day fault later still fires ChgFlg7, even though the
		' night fault remains.
		ExprC = D13in_Luminosity_Day_Fault.GetLatchedValue() Or D14in_Luminosity_Night_Fault.GetLatchedValue()
		ChgFlg6 = Me.EvalTrigger(ExprC, ChgFlgLast6)
		' The same holds for lamp faults: only the first fault to appear makes an edge, and a
		' second fault while one is present does not reset the aspect output.
		ExprD = D4in_Fault_Lamps_Aspect_1.GetLatchedValue() Or D5in_Fault_Lamps_Aspect_2.GetLatchedValue() Or D6in_Fault_Lamps_Most_Restrict.GetLatchedValue()
		ChgFlg2 = Me.EvalTrigger(ExprD, ChgFlgLast2)
		' Fires when the connection state moves from any other value into one of these three.
		' Moving between two of them, e.g. READY_FOR_PDI to SUSPENDED, keeps ExprE True and fires
		' nothing.
		ExprE = (d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP") Or (d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI") Or (d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED")
		ChgFlg1 = Me.EvalTrigger(ExprE, ChgFlgLast1)
		ExprF = Not D5in_Fault_Lamps_Aspect_2.GetLatchedValue()
		ChgFlg4 = Me.EvalTrigger(ExprF, ChgFlgLast4)
		ExprG = Not D13in_Luminosity_Day_Fault.GetLatchedValue()
		ChgFlg7 = Me.EvalTrigger(ExprG, ChgFlgLast7)
		ExprH = Not D6in_Fault_Lamps_Most_Restrict.GetLatchedValue()
		ChgFlg5 = Me.EvalTrigger(ExprH, ChgFlgLast5)
		' Cleared so each state may take one change-event transition in this cycle.
		OperatedStates = ""
		' Eight passes are needed because each call takes at most one transition and then returns.
		' SenseTrigger refuses any state already listed in OperatedStates, so a region is reset at
		' most once per cycle even when several of its flags rise together. Example: a lamp fault
		' on aspect 2 appears while the aspect 1 fault clears, so ChgFlg2 and ChgFlg3 are both
		' set. The first pass re-enters RECEIVING_SIGNAL_ASPECTS, and the second pass finds that
		' state's ID already listed.
		Call RtsRunToCompletion(ContinueRTC, True)
		Call RtsRunToCompletion(ContinueRTC, True)
		Call RtsRunToCompletion(ContinueRTC, True)
		Call RtsRunToCompletion(ContinueRTC, True)
		Call RtsRunToCompletion(ContinueRTC, True)
		Call RtsRunToCompletion(ContinueRTC, True)
		Call RtsRunToCompletion(ContinueRTC, True)
		Call RtsRunToCompletion(ContinueRTC, True)
		' The last values are stored only after the passes, so the edges above compare this cycle
		' with the previous one. ChgFlgLast* start False, so on the first cycle every expression
		' that is already True counts as a rising edge. Example: with no lamp faults, ExprA, ExprF
		' and ExprH are all True, and RECEIVING_SIGNAL_ASPECTS is re-entered once, writing
		' "Unknown".
		ChgFlgLast3 = ExprA
		ChgFlgLast8 = ExprB
		ChgFlgLast6 = ExprC
		ChgFlgLast2 = ExprD
		ChgFlgLast1 = ExprE
		ChgFlgLast4 = ExprF
		ChgFlgLast7 = ExprG
		ChgFlgLast5 = ExprH

		Do While DecrementInPorts() ' If DecrementInPorts =TRUE then signals that were to affect still exist.
			MaskInPorts(True)
			Dim FnNoA As Boolean = Not D4in_Fault_Lamps_Aspect_1.GetLatchedValue()
			Dim FnNoB As Boolean = Not D14in_Luminosity_Night_Fault.GetLatchedValue()
			Dim FnNoC As Boolean = D13in_Luminosity_Day_Fault.GetLatchedValue() Or D14in_Luminosity_Night_Fault.GetLatchedValue()
			Dim FnNoD As Boolean = D4in_Fault_Lamps_Aspect_1.GetLatchedValue() Or D5in_Fault_Lamps_Aspect_2.GetLatchedValue() Or D6in_Fault_Lamps_Most_Restrict.GetLatchedValue()
			Dim FnNoE As Boolean = (d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP") Or (d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI") Or (d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED")
			Dim FnNoF As Boolean = Not D5in_Fault_Lamps_Aspect_2.GetLatchedValue()
			Dim FnNoG As Boolean = Not D13in_Luminosity_Day_Fault.GetLatchedValue()
			Dim FnNoH As Boolean = Not D6in_Fault_Lamps_Most_Restrict.GetLatchedValue()
			MaskInPorts(False)
			Dim FnYesA As Boolean = Not D4in_Fault_Lamps_Aspect_1.GetLatchedValue()
			Dim FnYesB As Boolean = Not D14in_Luminosity_Night_Fault.GetLatchedValue()
			Dim FnYesC As Boolean = D13in_Luminosity_Day_Fault.GetLatchedValue() Or D14in_Luminosity_Night_Fault.GetLatchedValue()
			Dim FnYesD As Boolean = D4in_Fault_Lamps_Aspect_1.GetLatchedValue() Or D5in_Fault_Lamps_Aspect_2.GetLatchedValue() Or D6in_Fault_Lamps_Most_Restrict.GetLatchedValue()
			Dim FnYesE As Boolean = (d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI_NO_SCP") Or (d50in_PDI_Connection_State.GetLatchedValue() = "READY_FOR_PDI") Or (d50in_PDI_Connection_State.GetLatchedValue() = "SUSPENDED")
			Dim FnYesF As Boolean = Not D5in_Fault_Lamps_Aspect_2.GetLatchedValue()
			Dim FnYesG As Boolean = Not D13in_Luminosity_Day_Fault.GetLatchedValue()
			Dim FnYesH As Boolean = Not D6in_Fault_Lamps_Most_Restrict.GetLatchedValue()
			' The flags are copied before the refire blocks because each block clears every flag
			' but its own, and later blocks in this iteration must test the copy. In the next
			' iteration only the flag of the last block that fired is still set, so only that one
			' can refire.
			Dim WasHere3 As Boolean = ChgFlg3
			Dim WasHere8 As Boolean = ChgFlg8
			Dim WasHere6 As Boolean = ChgFlg6
			Dim WasHere2 As Boolean = ChgFlg2
			Dim WasHere1 As Boolean = ChgFlg1
			Dim WasHere4 As Boolean = ChgFlg4
			Dim WasHere7 As Boolean = ChgFlg7
			Dim WasHere5 As Boolean = ChgFlg5
			' A flag refires only when it was set, its expression holds with the ports unmasked,
			' and it does not hold with them masked. All other flags are cleared so this run can
			' take exactly one transition.
			If WasHere3 And FnYesA And Not(FnNoA) Then
' Fire it again
				ChgFlg3 = True
				ChgFlg8 = False
				ChgFlg6 = False
				ChgFlg2 = False
				ChgFlg1 = False
				ChgFlg4 = False
				ChgFlg7 = False
				ChgFlg5 = False

				OperatedStates = ""
				Call RtsRunToCompletion(ContinueRTC, True)

			End If
			If WasHere8 And FnYesB And Not(FnNoB) Then
' Fire it again
				ChgFlg3 = False
				ChgFlg8 = True
				ChgFlg6 = False
				ChgFlg2 = False
				ChgFlg1 = False
				ChgFlg4 = False
				ChgFlg7 = False
				ChgFlg5 = False

				OperatedStates = ""
				Call RtsRunToCompletion(ContinueRTC, True)

			End If
			If WasHere6 And FnYesC And Not(FnNoC) Then
' Fire it again
				ChgFlg3 = False
				ChgFlg8 = False
				ChgFlg6 = True
				ChgFlg2 = False
				ChgFlg1 = False
				ChgFlg4 = False
				ChgFlg7 = False
				ChgFlg5 = False

				OperatedStates = ""
				Call RtsRunToCompletion(ContinueRTC, True)

			End If
			If WasHere2 And FnYesD And Not(FnNoD) Then
' Fire it again
				ChgFlg3 = False
				ChgFlg8 = False
				ChgFlg6 = False
				ChgFlg2 = True
				ChgFlg1 = False
				ChgFlg4 = False
				ChgFlg7 = False
				ChgFlg5 = False

				OperatedStates = ""
				Call RtsRunToCompletion(ContinueRTC, True)

			End If
			If WasHere1 And FnYesE And Not(FnNoE) Then
' Fire it again
				ChgFlg3 = False
				ChgFlg8 = False
				ChgFlg6 = False
				ChgFlg2 = False
				ChgFlg1 = True
				ChgFlg4 = False
				ChgFlg7 = False
				ChgFlg5 = False

				OperatedStates = ""
				Call RtsRunToCompletion(ContinueRTC, True)

			End If
			If WasHere4 And FnYesF And Not(FnNoF) Then
' Fire it again
				ChgFlg3 = False
				ChgFlg8 = False
				ChgFlg6 = False
				ChgFlg2 = False
				ChgFlg1 = False
				ChgFlg4 = True
				ChgFlg7 = False
				ChgFlg5 = False

				OperatedStates = ""
				Call RtsRunToCompletion(ContinueRTC, True)

			End If
			If WasHere7 And FnYesG And Not(FnNoG) Then
' Fire it again
				ChgFlg3 = False
				ChgFlg8 = False
				ChgFlg6 = False
				ChgFlg2 = False
				ChgFlg1 = False
				ChgFlg4 = False
				ChgFlg7 = True
				ChgFlg5 = False

				OperatedStates = ""
				Call RtsRunToCompletion(ContinueRTC, True)

			End If
			If WasHere5 And FnYesH And Not(FnNoH) Then
' Fire it again
				ChgFlg3 = False
				ChgFlg8 = False
				ChgFlg6 = False
				ChgFlg2 = False
				ChgFlg1 = False
				ChgFlg4 = False
				ChgFlg7 = False
				ChgFlg5 = True

				OperatedStates = ""
				Call RtsRunToCompletion(ContinueRTC, True)

			End If
		Loop
		' Each flag is an edge for one cycle only, so all are cleared before leaving and cannot be
		' sensed outside RunChangeEvents.
		ChgFlg3 = False
		ChgFlg8 = False
		ChgFlg6 = False
		ChgFlg2 = False
		ChgFlg1 = False
		ChgFlg4 = False
		ChgFlg7 = False
		ChgFlg5 = False
	End Sub

#Region " Change Events "

	''' <summary>
	''' Returns the edge flag only during change-event runs, and only for a state not yet operated
	''' in this cycle.
	''' </summary>
	Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
		Dim Result = False

		If ChangeEventActive Then
			' OperatedStates is filled by the Enter and ExitSSOf procedures. A state entered or
			' exited earlier in this cycle takes no further change-event transition until
			' RunChangeEvents clears the list.
			If Not OperatedStates.Contains(ThisState & "|") Then
				If ExprValue Then
					Result = True
				End If
			End If

		End If
		Return Result
	End Function

#End Region

	''' Overview:
	'''     Evaluation of change event condition expression using a rising edge of the boolean value.
	Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
		Dim Result As Boolean = False
		' Rising edge only: False then True returns True; True held over two cycles returns False;
		' True then False returns False.
		If ExprValue And Not LastExprValue Then
			Result = True
		End If

		Return Result
	End Function

	''' Overview:
	'''     Function that detects if the inputs ports that the state references still holds at least one undelivered value.
	''' Remarks:
	'''     Test is that Last > Count.
	Public Function DecrementInPorts() As Boolean
		Dim Result As Boolean = False
		' Or rather than OrElse, so Decrement runs on every port on every call, including ports
		' that no change expression reads.
		Result = Result Or D13in_Luminosity_Day_Fault.Decrement()
		Result = Result Or D14in_Luminosity_Night_Fault.Decrement()
		Result = Result Or D4in_Con_Intentionally_Dark.Decrement()
		Result = Result Or D4in_Fault_Lamps_Aspect_1.Decrement()
		Result = Result Or d50in_PDI_Connection_State.Decrement()
		Result = Result Or D5in_Fault_Lamps_Aspect_2.Decrement()
		Result = Result Or D6in_Fault_Lamps_Most_Restrict.Decrement()
		Result = Result Or P1in.Decrement()
		Return Result
	End Function

	Public Sub MaskInPorts(ByVal What As Boolean)
		D13in_Luminosity_Day_Fault.Mask(What)
		D14in_Luminosity_Night_Fault.Mask(What)
		D4in_Con_Intentionally_Dark.Mask(What)
		D4in_Fault_Lamps_Aspect_1.Mask(What)
		d50in_PDI_Connection_State.Mask(What)
		D5in_Fault_Lamps_Aspect_2.Mask(What)
		D6in_Fault_Lamps_Most_Restrict.Mask(What)
		P1in.Mask(What)
	End Sub


#Region " State Machine Queue "

	Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMSupport.SMQueued.GetQueue
		Return TheQueue
	End Function

	Protected Class F_SCI_LS_ReceiveSMQueue
		Inherits SMSupport.SMQueue

		''' Overview: This member procedure dispatches a message from this queue.
		''' Remarks:  Routes the message to the appropriate insance of a state machine. 
		''' Parameters: 
		'''  - 'Target' - Target instance to which dispatch will be routed to.
		'''  - 'Msg' - Message to be routed to the target. 
		Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)

			Dim pInstance As F_SCI_LS_Receive
			pInstance = CType(Target, F_SCI_LS_Receive)
			' Stored before dispatch so that handlers run for this message see its sender.
			pInstance.Sender = Msg.GetSender()

			' Cd_Indicate_Signal_Aspect and Cd_Set_Luminosity are the only handled messages, and any other id is dropped. CType
			' throws InvalidCastException if a message with one of these ids is not of the
			' expected type.
			Select Case Msg.GetId()

				Case Cd_Indicate_Signal_Aspect.Id
					With CType(Msg, Cd_Indicate_Signal_Aspect)
						pInstance.RtsCd_Indicate_Signal_Aspect(.CommandedSignalAspectState, .CommandedDarkState)

					End With

				Case Cd_Set_Luminosity.Id
					With CType(Msg, Cd_Set_Luminosity)
						pInstance.RtsCd_Set_Luminosity(.CommandedLuminosityState)

					End With

			End Select

		End Sub


	End Class

#End Region


	''' Overview:
	'''     Gets a reference to the operating system
	''' Remarks:
	'''     Do not assign the operating system in the constructor.<para/>
	'''     The operating system is available AFTER the class has been constructed.
	Private WithEvents SimCore As SySimFWK.OSimDeviceCore

	''' Input Ports
	''' Output Ports
	Protected d50in_PDI_Connection_State As SySimFWK.OInputPort(Of String)
	Protected d2out_Required_Signal_Aspect As SySimFWK.OOutputPort(Of String)
	Protected d3out_Required_Intentionally_Dark As SySimFWK.OOutputPort(Of Boolean)
	Protected D4in_Con_Intentionally_Dark As SySimFWK.OInputPort(Of Boolean)
	Protected d11out_Required_Luminosity As SySimFWK.OOutputPort(Of String)
	Protected P1in As SySimFWK.OInputPort(Of SCI_LS_2)
	Protected D13in_Luminosity_Day_Fault As SySimFWK.OInputPort(Of Boolean)
	Protected D14in_Luminosity_Night_Fault As SySimFWK.OInputPort(Of Boolean)
	Protected D4in_Fault_Lamps_Aspect_1 As SySimFWK.OInputPort(Of Boolean)
	Protected D5in_Fault_Lamps_Aspect_2 As SySimFWK.OInputPort(Of Boolean)
	Protected D6in_Fault_Lamps_Most_Restrict As SySimFWK.OInputPort(Of Boolean)

#Region "Type conversion class"
	Public Class TypeConverter
		Inherits SMSupport.TypeConverterBase

	End Class
#End Region

#Region " State enums "

	Public Enum RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States As Integer
		RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States_RECEIVING_INTENTIONALLY_DARK_1 = 0
		RtsF_SCI_LS_ReceiveRECEIVING_INTENTIONALLY_DARK_States_NotIn_RECEIVING_INTENTIONALLY_DARK = 1
	End Enum

	Public Enum RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States As Integer
		RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States_RECEIVING_LUMINOSITY_1 = 0
		RtsF_SCI_LS_ReceiveRECEIVING_LUMINOSITY_States_NotIn_RECEIVING_LUMINOSITY = 1
	End Enum

	Public Enum RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States As Integer
		RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States_RECEIVING_SIGNAL_ASPECTS = 0
		RtsF_SCI_LS_ReceiveRECEIVING_SIGNAL_ASPECT_States_NotIn_RECEIVING_SIGNAL_ASPECT = 1
	End Enum

	''' <summary>
	''' The 0 member is the active state, so a field that was never assigned reads as active.
	''' SMGInitialize must set the NotIn values before any run-to-completion call.
	''' </summary>
	Public Enum RtsF_SCI_LS_Receive_States As Integer
		RtsF_SCI_LS_Receive_States_RECEIVING_LIGHT_SIGNAL_COMMANDS = 0
		RtsF_SCI_LS_Receive_States_NotIn_F_SCI_LS_Receive = 1
	End Enum

#End Region


End Class
End Namespace
