' Forwards maintainer inputs as requests on p90out and reports command rejections on the
' maintainer outputs, using a state machine with one real state driven by a simulation queue.
' SMGInitialize must run first and sets the NotIn state; the first SMQueueStep then takes the
' initial transition into RECEIVING_COMMANDS_AND_REPORT_MESSAGES. Each step dispatches queued
' Report_Command_Rejected messages, which set the rejection outputs, then RunChangeEvents turns
' rising edges on the FC, DRFC and visual-sweeping inputs into change flags. RtsRunToCompletion
' consumes those flags, sending one request per flag. OperatedStates lists the states entered
' during the current change pass, and SenseTrigger ignores triggers in them.
Option Strict Off
Option Explicit On

Imports SMSupport
Imports SySimFWK
Imports SimSupport.SimPrimitives
Imports System.ComponentModel
Imports Simulation_Package.Data_Types
Imports EULYNX_Profile.Data_Types


Namespace Simulation_Package
<ToolboxItem(False)> Public Class F_TDS6_Maintainer_Commands_And_Messages
	Inherits SMQueued
	
	''' <summary>
	''' Set by the queue's DispatchOne to the sender of the message being handled.
	''' </summary>
	Protected Sender As Object
	''' <summary>
	''' Per-instance queue returned by GetQueue; SMQueueStep drains it each step through
	''' DispatchAllExisting.
	''' </summary>
	Private TheQueue As F_TDS6_Maintainer_Commands_And_MessagesSMQueue = New F_TDS6_Maintainer_Commands_And_MessagesSMQueue
	
	Private WithEvents SimCore As OSimDeviceCore
	Protected p90out As OOutputPort(Of Request_Commands)
	''' <summary>
	''' Its latched value feeds both change flags 3 and 2, which differ only in the mode string they
	''' need from D35in_Mode_Of_FC ("FC-C" or "FC-U").
	''' </summary>
	Protected T35in_FC As OInputPort(Of PulsedIn)
	Protected D35in_Mode_Of_FC As OInputPort(Of String)
	Protected T34in_DRFC As OInputPort(Of PulsedIn)
	Protected D36out_Command_Rejected As OOutputPort(Of String)
	''' <summary>
	''' Only decremented and masked with the other inputs; rejections are handled from queued
	''' messages with id 52.
	''' </summary>
	Protected p71in As OInputPort(Of Request_Command_Rejected_Maintainer)
	''' <summary>
	''' Pulsed True, with D36out_Command_Rejected holding the reason text, whenever a rejection is
	''' reported in the receiving state.
	''' </summary>
	Protected T36out_Command_Rejected As OOutputPort(Of PulsedOut)
	Protected T41in_Visual_Sweeping_Confirmed As OInputPort(Of PulsedIn)
	
	#Region "State Machine Defintion"


#Region "State Machine Declarations"


	'RtsClassInstance Attributes
    Public Enum RtsF_TDS6_Maintainer_Commands_And_Messages_States
		RtsF_TDS6_Maintainer_Commands_And_Messages_States_RECEIVING_COMMANDS_AND_REPORT_MESSAGES = 0
		RtsF_TDS6_Maintainer_Commands_And_Messages_States_NotIn_F_TDS6_Maintainer_Commands_And_Messages = 1 
	End Enum

	''' <summary>
	''' Stays NotIn until the first run to completion after SMGInitialize takes the initial
	''' transition.
	''' </summary>
	Private RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages As RtsF_TDS6_Maintainer_Commands_And_Messages_States 
	Private RtsBusy As RtsSemaphore 

#End Region ' RtsClassInstance Attributes

#Region "Function Declarations"
	'Functions declararions for RtsClassInstance

	Private Sub RtsRunToCompletion ( ByRef RetValue As Boolean  _
 , Optional ByVal ChangeEventsActive As Boolean = False)
			' Each call fires at most one transition and sets RetValue True if it did; callers
			' loop until it returns False. The order of checks sets priority: visual sweeping,
			' then FC-C, FC-U, DRFC.
			Dim ThisState As String = Nothing
		If RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages = RtsF_TDS6_Maintainer_Commands_And_Messages_States.RtsF_TDS6_Maintainer_Commands_And_Messages_States_RECEIVING_COMMANDS_AND_REPORT_MESSAGES Then
			ThisState = "c026592e-62f6-489f-b1a9-22f0ca80c329"
	 		' Example: T41 rises, RunChangeEvents sets ChgFlg4, and the first active pass sends
	 		' the confirmation request and clears the flag, so later passes in that step skip it.
	 		If SenseTrigger (ChgFlg4, ChangeEventsActive, ThisState) Then
		 		RtsNotify (Me, NotifyEnum.Transition, "e7834fb0-3ae0-48e1-8d3a-e0fa6649974f", 0, NullString)
		 		p90out.SendEvent (New Request_Visual_Sweeping_Confirmation())
				ChgFlg4 = False
	 			RetValue = True			  
	 			Return
	 		End If
	 	End If

		If RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages = RtsF_TDS6_Maintainer_Commands_And_Messages_States.RtsF_TDS6_Maintainer_Commands_And_Messages_States_RECEIVING_COMMANDS_AND_REPORT_MESSAGES Then
			ThisState = "c026592e-62f6-489f-b1a9-22f0ca80c329"
	 		' Both FC flags come from the same T35in_FC edge; with mode "FC-C" only this branch
	 		' sends, with "FC-U" only the next, and with any other mode neither does.
	 		If D35in_Mode_Of_FC.GetLatchedValue() = "FC-C" And SenseTrigger (ChgFlg3, ChangeEventsActive, ThisState) Then
		 		RtsNotify (Me, NotifyEnum.Transition, "2a9b9459-2396-4e27-8650-a0ecfe0aad18", 0, NullString)
		 		p90out.SendEvent (New Request_FC_C(SourceOfCommand.Maintainer))
				ChgFlg3 = False
	 			RetValue = True			  
	 			Return
	 		End If
	 	End If

		If RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages = RtsF_TDS6_Maintainer_Commands_And_Messages_States.RtsF_TDS6_Maintainer_Commands_And_Messages_States_RECEIVING_COMMANDS_AND_REPORT_MESSAGES Then
			ThisState = "c026592e-62f6-489f-b1a9-22f0ca80c329"
	 		If D35in_Mode_Of_FC.GetLatchedValue() = "FC-U" And SenseTrigger (ChgFlg2, ChangeEventsActive, ThisState) Then
		 		RtsNotify (Me, NotifyEnum.Transition, "389cf19f-30c0-4c8f-91d5-dea64bcee40a", 0, NullString)
		 		p90out.SendEvent (New Request_FC_U(SourceOfCommand.Maintainer))
				ChgFlg2 = False
	 			RetValue = True			  
	 			Return
	 		End If
	 	End If

		If RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages = RtsF_TDS6_Maintainer_Commands_And_Messages_States.RtsF_TDS6_Maintainer_Commands_And_Messages_States_RECEIVING_COMMANDS_AND_REPORT_MESSAGES Then
			ThisState = "c026592e-62f6-489f-b1a9-22f0ca80c329"
	 		If SenseTrigger (ChgFlg1, ChangeEventsActive, ThisState) Then
		 		RtsNotify (Me, NotifyEnum.Transition, "a1814de1-ada4-4ee2-b6bc-86ac97977171", 0, NullString)
		 		p90out.SendEvent (New Request_DRFC(SourceOfCommand.Maintainer))
				ChgFlg1 = False
	 			RetValue = True			  
	 			Return
	 		End If
	 	End If

		' Initial transition out of the pseudo state, whose enter and exit are only notified. It
		' needs no change event, so the startup loop in SMQueueStep can take it without input.
		If RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages = RtsF_TDS6_Maintainer_Commands_And_Messages_States.RtsF_TDS6_Maintainer_Commands_And_Messages_States_NotIn_F_TDS6_Maintainer_Commands_And_Messages Then
			ThisState = "47b2421f-1186-4d69-ab74-0e7c1fab57af"
	 		RtsNotify (Me, NotifyEnum.Enter, "47b2421f-1186-4d69-ab74-0e7c1fab57af", 0, NullString)
	 		RtsNotify (Me, NotifyEnum.Exit, "47b2421f-1186-4d69-ab74-0e7c1fab57af", 0, NullString)
			RtsNotify (Me, NotifyEnum.Transition, "ec0176fd-ced2-4dd0-a9e0-07176d8fad35", 0, NullString)
	 		RtsEnter_RECEIVING_COMMANDS_AND_REPORT_MESSAGES()
	 		RetValue = True			 
		Else 
			' Reached in the receiving state when no flag branch fired; this is what ends every
			' run-to-completion loop.
			RetValue = False			 
		End If
	End Sub

	'Public Methods for class instance F_TDS6_Maintainer_Commands_And_Messages 
	Public Sub SMGInitialize (Optional ByVal SingleStep As Boolean = False)
		' Model id and simulator setup come before registering the callbacks, and the state is set
		' under the lock only after the semaphore is created.
		SimSetModelId ("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
		SimInitialize ()
		CurrentTime = Nothing 
        ' Registers this instance under its class id with the three shared callbacks that let the
        ' framework inject events and get or set attributes by name.
        RtsNotifySynchronous (Me , NotifyEnum.Inject, "7761d007-74c7-46ce-9ae9-7e2f8227858e", 0, NullString , AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue , AddressOf RtsSetAttributeValue ) 
		RtsCreateSemaphore (RtsBusy)
		RtsLock (RtsBusy) 


	 	RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages = RtsF_TDS6_Maintainer_Commands_And_Messages_States.RtsF_TDS6_Maintainer_Commands_And_Messages_States_NotIn_F_TDS6_Maintainer_Commands_And_Messages
		RtsUnLock (RtsBusy) 
	End Sub 

	Public Sub SMGTerminate()
		RtsUnregister (Me)
	End Sub 


	''' <summary>
	''' Records the state in OperatedStates before entering it, so SenseTrigger ignores this state
	''' for the rest of the current change pass.
	''' </summary>
	Private Sub RtsEnter_RECEIVING_COMMANDS_AND_REPORT_MESSAGES()
		' The pipe terminator keeps one state id from matching as a prefix of another in the
		' Contains checks.
		if Not OperatedStates.Contains("c026592e-62f6-489f-b1a9-22f0ca80c329|") Then
	 		OperatedStates &= "c026592e-62f6-489f-b1a9-22f0ca80c329|" 
		End If

		RtsNotify (Me, NotifyEnum.Enter, "c026592e-62f6-489f-b1a9-22f0ca80c329", 0, NullString)
		SimCore.EnterState ("c026592e-62f6-489f-b1a9-22f0ca80c329", "RECEIVING_COMMANDS_AND_REPORT_MESSAGES")
		RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages = RtsF_TDS6_Maintainer_Commands_And_Messages_States.RtsF_TDS6_Maintainer_Commands_And_Messages_States_RECEIVING_COMMANDS_AND_REPORT_MESSAGES
	End Sub 


	Private Sub RtsExit_RECEIVING_COMMANDS_AND_REPORT_MESSAGES()
		If Me.RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages = RtsF_TDS6_Maintainer_Commands_And_Messages_States.RtsF_TDS6_Maintainer_Commands_And_Messages_States_RECEIVING_COMMANDS_AND_REPORT_MESSAGES Then
			RtsNotify (Me, NotifyEnum.Exit, "c026592e-62f6-489f-b1a9-22f0ca80c329", 0, NullString)
			RtsExitSSOf_RECEIVING_COMMANDS_AND_REPORT_MESSAGES ()
 				End If

	End Sub 

	Private Shared Sub RtsInjectEvent( ByRef RetValue As integer , ByRef TheEvent As String , ByRef Params As SimSupport.SimStringArray , ByRef pInstance As F_TDS6_Maintainer_Commands_And_Messages)
	End Sub 

	''' <summary>
	''' State and semaphore names go through the converter and names starting with $ return fixed
	''' class metadata. RetValue is the last converter result: 0 for metadata and for unknown names,
	''' which leave Value unchanged.
	''' </summary>
	Private Shared Sub RtsGetAttributeValue( ByRef RetValue As integer , ByRef Name As String , ByRef Value As String , ByVal buflen As Integer , ByRef pInstance As F_TDS6_Maintainer_Commands_And_Messages)
	 	Dim ValRet As Integer = 0
	 	If Name = "RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages" Then
	 		ValRet = TypeConverterBase.ConvertToString(Value , pInstance.RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages , "RtsF_TDS6_Maintainer_Commands_And_Messages_States") 
		End If
	 	If Name = "RtsBusy" Then
	 		ValRet = TypeConverterBase.ConvertToString(Value , pInstance.RtsBusy , "SMSupport.RtsSemaphore") 
		End If
	 	If Name = "RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages" Then
	 		ValRet = TypeConverterBase.ConvertToString(Value , pInstance.RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages , "RtsF_TDS6_Maintainer_Commands_And_Messages_States") 
		End If
	 	If Name = "RtsBusy" Then
	 		ValRet = TypeConverterBase.ConvertToString(Value , pInstance.RtsBusy , "SMSupport.RtsSemaphore") 
		End If
	 	If Name = "$ClassID" Then
	 		Value = "7761d007-74c7-46ce-9ae9-7e2f8227858e" 

	 	End If
	 	If Name = "$Model" Then
	 		Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba" 

	 	End If
	 	' Value becomes a count followed by pipe-separated names, as
	 	' "4|RtsCurrent_...|RtsBusy|...".
	 	If Name = "$AttributeNames" Then
	 		Value = "4"
			Value = Value & "|" & "RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages"
			Value = Value & "|" & "RtsBusy"
			Value = Value & "|" & "RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages"
			Value = Value & "|" & "RtsBusy"
	 	End If
		RetValue = ValRet

	End Sub 

	''' <summary>
	''' Parses Value into the named field through the converter; unknown names change nothing and
	''' return 0.
	''' </summary>
	Private Shared Sub RtsSetAttributeValue( ByRef RetValue As integer , ByRef Name As String , ByRef Value As String , ByRef pInstance As F_TDS6_Maintainer_Commands_And_Messages)
	 	Dim ValRet As Integer = 0
	 	If Name = "RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages" Then
	 		ValRet = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages , Value , "RtsF_TDS6_Maintainer_Commands_And_Messages_States" , GetType(RtsF_TDS6_Maintainer_Commands_And_Messages_States)) 
		End If
	 	If Name = "RtsBusy" Then
	 		ValRet = TypeConverterBase.ConvertFromString(pInstance.RtsBusy , Value , "SMSupport.RtsSemaphore" , GetType(RtsSemaphore)) 
		End If
		RetValue = ValRet

	End Sub 

	' Call Handler for Report_Command_Rejected
	Public Sub RtsReport_Command_Rejected(ReportedReasonForRejection As ReasonForRejection)
		Dim RetValue As Boolean = False
		' RtsBusy is held across the report handler and the run-to-completion loop after it.
		RtsBase.RtsLock(RtsBusy)
		RtsReport_Command_Rejected_In_F_TDS6_Maintainer_Commands_And_Messages(RetValue, ReportedReasonForRejection )
		' Forced True so the loop makes at least one pass whatever the handler returned; with
		' change events inactive, that pass in the receiving state returns False at once.
		RetValue = True
		 While RetValue
		 	RtsRunToCompletion(RetValue)
	 	 End While

		RtsBase.RtsUnlock(RtsBusy)
	End Sub

	''' <summary>
	''' Only Technical and Operational are handled, and only in the receiving state; any other
	''' reason or state returns False with no output.
	''' </summary>
	Private Sub RtsReport_Command_Rejected_In_F_TDS6_Maintainer_Commands_And_Messages(ByRef RetValue As Boolean, ReportedReasonForRejection As ReasonForRejection)

		If RtsCurrent_F_TDS6_Maintainer_Commands_And_Messages = RtsF_TDS6_Maintainer_Commands_And_Messages_States.RtsF_TDS6_Maintainer_Commands_And_Messages_States_RECEIVING_COMMANDS_AND_REPORT_MESSAGES Then
			If ReportedReasonForRejection = ReasonForRejection.Technical Then
		 		RtsNotify(Me, NotifyEnum.Transition, "a8b043d4-f927-4ad2-a0e9-90411227a954", 0, NullString)
				D36out_Command_Rejected.SetValue("Technical")
				T36out_Command_Rejected.SetValue(True)
				RetValue = True
		 		Return

			ElseIf ReportedReasonForRejection = ReasonForRejection.Operational Then
		 		RtsNotify(Me, NotifyEnum.Transition, "71a9a4fc-dc9b-4039-b44b-e4e50d6b1c1e", 0, NullString)
				D36out_Command_Rejected.SetValue("Operational")
				T36out_Command_Rejected.SetValue(True)
				RetValue = True
				Return

			End If

		End If
		RetValue = False

	End Sub

	''' <summary>
	''' Also records the state on exit, so exiting blocks change triggers in it for the current
	''' pass.
	''' </summary>
	Private Sub RtsExitSSOf_RECEIVING_COMMANDS_AND_REPORT_MESSAGES()
		If Not OperatedStates.Contains("c026592e-62f6-489f-b1a9-22f0ca80c329|") Then
	 		OperatedStates &= "c026592e-62f6-489f-b1a9-22f0ca80c329|" 
		End If

	End Sub 

#End Region 'Function Declarations

	' Simulation framework specific part of code

#Region "Dispatching code"

	'Simulator dispatching code

	Public Sub SMStep (ByVal NewCurrentTime As Time , ByRef TTL As Duration)
		' TTL is always set to this fixed default.
		Dim DefaultTTL As Duration = 10000
		CurrentTime = NewCurrentTime
		TTL = DefaultTTL
	End Sub


#End Region 'Dispatching code

	''' <summary>
	''' Messages are dispatched before change events, so a rejection report in a step is output
	''' before that step's new requests are sent.
	''' </summary>
	Public Sub SMQueueStep (ByVal CurrentTime As Time , ByRef TTL As Duration)
			' Without change events, the first pass takes the initial transition and the second
			' finds no trigger and returns False.
			If Not SMStarted Then
				Dim RetValue as boolean = True
				While RetValue
					RtsRunToCompletion(RetValue)
				End While
				SMStarted = True
			End If
		GetQueue.DispatchAllExisting(Me)
		SMStep (CurrentTime, TTL)
		RunChangeEvents ()
	End Sub

#Region "State Machines Internal Data"


	Private CurrentTime As SMSupport.Time
	''' <summary>
	''' ChgFlgN is the rising-edge flag for one trigger and ChgFlgLastN that input's value at the
	''' previous step: 3 and 2 track T35in_FC, 1 tracks T34in_DRFC, 4 tracks
	''' T41in_Visual_Sweeping_Confirmed.
	''' </summary>
	Private ChgFlgLast3 As Boolean
	Private ChgFlg3 As Boolean 
	Private ChgFlgLast2 As Boolean
	Private ChgFlg2 As Boolean 
	Private ChgFlgLast1 As Boolean
	Private ChgFlg1 As Boolean 
	Private ChgFlgLast4 As Boolean
	Private ChgFlg4 As Boolean 
	' Template Values
	' Current Rate Value in tick per second
	' modifed by auto periodicity inports
	Private Const TickDivider As Single = 0.05 'one tick each 20 sec
	''' <summary>
	''' Pipe-terminated ids of states entered or exited during the current change pass;
	''' RunChangeEvents empties it before each pass.
	''' </summary>
	Private OperatedStates As String  = "" 
	' Run Time Variables
	Private SMStarted As Boolean

#End Region


#Region "Change Events management"

	Public Sub RunChangeEvents()
		Dim RetValue As Boolean = False
		Dim Value3 As Boolean = T35in_FC.GetLatchedValue()
		ChgFlg3 = EvalTrigger(Value3, ChgFlgLast3)
		' Same port as Value3; RtsRunToCompletion splits the two flags by FC mode.
		Dim Value2 As Boolean = T35in_FC.GetLatchedValue()
		ChgFlg2 = EvalTrigger(Value2, ChgFlgLast2)
		Dim Value1 As Boolean = T34in_DRFC.GetLatchedValue()
		ChgFlg1 = EvalTrigger(Value1, ChgFlgLast1)
		Dim Value4 As Boolean = T41in_Visual_Sweeping_Confirmed.GetLatchedValue()
		ChgFlg4 = EvalTrigger(Value4, ChgFlgLast4)
		OperatedStates = ""
		' Four passes let every flag fire in one step, since a pass fires at most one transition
		' and these transitions add nothing to OperatedStates. Example: FC and DRFC rise with mode
		' "FC-C": pass one sends Request_FC_C, pass two Request_DRFC, and passes three and four
		' find nothing.
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		RtsRunToCompletion(RetValue, True)
		' Saved after the passes so the next step's edge test compares against this step's inputs.
		ChgFlgLast3 = Value3
		ChgFlgLast2 = Value2
		ChgFlgLast1 = Value1
		ChgFlgLast4 = Value4
		' VB Or does not short-circuit, so every input port is decremented on each loop test.
		While DecrementInPorts()
			' Each pulse input is read masked and then unmasked; a change from False to True
			' counts as a new edge.
			MaskInPorts(True)
			Dim MaskedValue3 As Boolean = T35in_FC.GetLatchedValue()
			Dim MaskedValue2 As Boolean = T35in_FC.GetLatchedValue()
			Dim MaskedValue1 As Boolean = T34in_DRFC.GetLatchedValue()
			Dim MaskedValue4 As Boolean = T41in_Visual_Sweeping_Confirmed.GetLatchedValue()
			MaskInPorts(False)
			Dim NewValue3 As Boolean = T35in_FC.GetLatchedValue()
			Dim NewValue2 As Boolean = T35in_FC.GetLatchedValue()
			Dim NewValue1 As Boolean = T34in_DRFC.GetLatchedValue()
			Dim NewValue4 As Boolean = T41in_Visual_Sweeping_Confirmed.GetLatchedValue()
			' Snapshotted before the checks below; a flag is True here only if its edge was sensed
			' but not consumed, because fired flags are cleared.
			Dim Flag3 As Boolean = ChgFlg3
			Dim Flag2 As Boolean = ChgFlg2
			Dim Flag1 As Boolean = ChgFlg1
			Dim Flag4 As Boolean = ChgFlg4
			' Each branch raises only its own flag before its single pass, so a replayed edge
			' cannot also fire the other requests.
			If Flag3 And NewValue3 And Not MaskedValue3 Then
				ChgFlg3 = True
				ChgFlg2 = False
				ChgFlg1 = False
				ChgFlg4 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If Flag2 And NewValue2 And Not MaskedValue2 Then
				ChgFlg3 = False
				ChgFlg2 = True
				ChgFlg1 = False
				ChgFlg4 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If Flag1 And NewValue1 And Not MaskedValue1 Then
				ChgFlg3 = False
				ChgFlg2 = False
				ChgFlg1 = True
				ChgFlg4 = False
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
			If Flag4 And NewValue4 And Not MaskedValue4 Then
				ChgFlg3 = False
				ChgFlg2 = False
				ChgFlg1 = False
				ChgFlg4 = True
				OperatedStates = ""
				RtsRunToCompletion(RetValue, True)
			End If
		End While
		' Clears every flag so no edge carries into the next step; an FC flag whose mode matched
		' neither branch is dropped here.
		ChgFlg3 = False
		ChgFlg2 = False
		ChgFlg1 = False
		ChgFlg4 = False
	End Sub

	''' <summary>
	''' With ChangeEventActive False this is always False; otherwise it is True for a set flag in a
	''' state not yet in OperatedStates.
	''' </summary>
	Private Function SenseTrigger (ByVal ExprValue As Boolean , ByVal ChangeEventActive As Boolean , ByVal ThisState As String ) As Boolean
		Dim RetValue As Boolean = False
		If ChangeEventActive AndAlso Not OperatedStates.Contains(ThisState & "|") Then
			If ExprValue Then 
				RetValue = True
			End If
		End If
		Return RetValue
	End Function

	''' <summary>
	''' True only for a current True after a previous False.
	''' </summary>
	Public Function EvalTrigger (ByVal ExprValue As Boolean , ByVal LastExprValue As Boolean ) As Boolean
		Dim RetValue As Boolean = False
		If ExprValue And Not LastExprValue Then 
			RetValue = True
		End If
		Return RetValue
	End Function

	Public Function DecrementInPorts() As Boolean
		Dim RetValue As Boolean = False
		Return RetValue Or D35in_Mode_Of_FC.Decrement  Or p71in.Decrement  Or T34in_DRFC.Decrement  Or T35in_FC.Decrement  Or T41in_Visual_Sweeping_Confirmed.Decrement  
	End Function
	Public Sub MaskInPorts(ByVal What As Boolean)
		D35in_Mode_Of_FC.Mask(What)
		p71in.Mask(What)
		T34in_DRFC.Mask(What)
		T35in_FC.Mask(What)
		T41in_Visual_Sweeping_Confirmed.Mask(What)
	End Sub


#End Region 'Change Events management


	''' <summary>
	''' Overridable so a subclass can supply the queue that SMQueueStep drains.
	''' </summary>
	Public Overridable Function GetQueue() As SMQueue
		Return TheQueue
	End Function
	
	Protected Class F_TDS6_Maintainer_Commands_And_MessagesSMQueue
		Inherits SMQueue
	
		''' <summary>
		''' The CType cast throws InvalidCastException for any other SMQueued type; message ids
		''' other than 52 are ignored.
		''' </summary>
		Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
	 		Dim this As F_TDS6_Maintainer_Commands_And_Messages  = CType(Target,F_TDS6_Maintainer_Commands_And_Messages)
			this.Sender = Msg.GetSender
	
			Select Case Msg.GetId
				Case 52 ' Command Rejected 
					Dim TypedMsg As Report_Command_Rejected = CType(Msg, Report_Command_Rejected)
					this.RtsReport_Command_Rejected (TypedMsg.ReportedReasonForRejection)

			End Select
	
		End Sub
	End Class

	''' <summary>
	''' Empty subclass; the attribute callbacks call TypeConverterBase's shared conversions
	''' directly.
	''' </summary>
	Public Class TypeConverter
		Inherits TypeConverterBase
	End Class
#End Region
End Class
End Namespace
