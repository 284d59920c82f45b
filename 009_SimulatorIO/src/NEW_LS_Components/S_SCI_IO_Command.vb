' Models a one-state machine that turns a pulsed request on
' T30in_New_Output_Channel_State_Required into output-channel commands: on a rising edge it reads
' the two required channel states and the PDI connection state, and when the connection is
' "ESTABLISHED" it sends one Cd_Set_Output_Channels with that pair on p10out. SMGInitialize must
' run first; it registers the instance and sets the NotIn state. Each SMQueueStep then performs
' the one-time entry into SENDING_OUTPUT_CHANNEL_COMMAND, drains the queue, updates the time and
' calls RunChangeEvents. RunChangeEvents sets the ChgFlg edge flags, runs RtsRunToCompletion with
' change events active, and replays edges while DecrementInPorts returns True; SenseTrigger reads
' the flags and OperatedStates that those passes share.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports SySimFWK
Imports SimSupport.SimPrimitives
Imports SMSupport
Imports VBSimLibs


Namespace NEW_LS_Components
<System.ComponentModel.ToolboxItem(False)> _
Public Class S_SCI_IO_Command
	Implements SMQueued
	
	Protected Class S_SCI_IO_CommandSMQueue
		Inherits SMQueue
		''' <summary>
		''' The cast requires Target to be an S_SCI_IO_Command; dispatching a message stores its
		''' sender in the receiver's Sender field.
		''' </summary>
		Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
			Dim Receiver As S_SCI_IO_Command = CType(Target,S_SCI_IO_Command)
			Receiver.Sender = Msg.GetSender()
			Dim MsgId As String = Msg.GetId()
		End Sub
	End Class
	
	Public Enum RtsS_SCI_IO_Command_States
		RtsS_SCI_IO_Command_States_SENDING_OUTPUT_CHANNEL_COMMAND
		RtsS_SCI_IO_Command_States_NotIn_S_SCI_IO_Command
	End Enum
	''' <summary>
	''' Current state: NotIn after SMGInitialize, then SENDING_OUTPUT_CHANNEL_COMMAND for the rest
	''' of the run, since no branch in RtsRunToCompletion leaves that state.
	''' </summary>
	Private RtsCurrent_S_SCI_IO_Command As RtsS_SCI_IO_Command_States
	''' <summary>
	''' Created and held around the state assignment in SMGInitialize; RtsGetAttributeValue and
	''' RtsSetAttributeValue also expose it by name.
	''' </summary>
	Private RtsBusy As RtsSemaphore
	''' <summary>
	''' Each ChgFlgN is the rising-edge flag of transition N in RtsRunToCompletion for the current
	''' step, and ChgFlgLastN is the request input's value at the end of the previous step;
	''' EvalTrigger derives the first from the input and the second.
	''' </summary>
	Private ChgFlgLast8 As Boolean 
	Private ChgFlg8 As Boolean 
	Private ChgFlgLast2 As Boolean 
	Private ChgFlg2 As Boolean 
	Private ChgFlgLast6 As Boolean 
	Private ChgFlg6 As Boolean 
	Private ChgFlgLast9 As Boolean 
	Private ChgFlg9 As Boolean 
	Private ChgFlgLast7 As Boolean 
	Private ChgFlg7 As Boolean 
	Private ChgFlgLast4 As Boolean 
	Private ChgFlg4 As Boolean 
	Private ChgFlgLast5 As Boolean 
	Private ChgFlg5 As Boolean 
	Private ChgFlgLast1 As Boolean 
	Private ChgFlg1 As Boolean 
	Private ChgFlgLast3 As Boolean 
	Private ChgFlg3 As Boolean 
	Private Const TickDivider As Single = 0.05
	''' <summary>
	''' Updated only by SMStep, from the time passed to SMQueueStep.
	''' </summary>
	Private CurrentTime As Time
	''' <summary>
	''' Holds state ids, each followed by "|", so a Contains test for id + "|" cannot match a longer
	''' id that merely starts with it; SenseTrigger blocks a transition whose state id is listed.
	''' </summary>
	Private OperatedStates As String = ""
	''' <summary>
	''' False until the first SMQueueStep has run the startup loop, so the initial entry into
	''' SENDING_OUTPUT_CHANNEL_COMMAND happens once.
	''' </summary>
	Private SMStarted as Boolean
	Protected Sender As Object
	
	''' <summary>
	''' Returned by GetQueue and drained by each SMQueueStep before the time update.
	''' </summary>
	Private TheQueue As S_SCI_IO_CommandSMQueue = New S_SCI_IO_CommandSMQueue()
	'''<summary>
	'''NEW: Handle the SimCore member variable.
	'''</summary>
	Private WithEvents SimCore As SySimFWK.OSimDeviceCore

	''' <summary>
	''' Tries the nine channel transitions in the order 9, 8, 7, 6, 5, 4, 3, 2, 1, then the initial
	''' transition, and returns after the first that fires. RetValue is True when something fired
	''' and False otherwise. Each channel transition needs a different d31/d32 string pair, so at
	''' most one can match at a time. Every one of them also needs change events active, so calls
	''' with ChangeEventsActive False can only take the initial transition.
	''' </summary>
	Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive as Boolean = false)
		Dim ObjectId As String = Nothing
		
		If RtsCurrent_S_SCI_IO_Command = RtsS_SCI_IO_Command_States.RtsS_SCI_IO_Command_States_SENDING_OUTPUT_CHANNEL_COMMAND Then
			' The SENDING_OUTPUT_CHANNEL_COMMAND id is passed to SenseTrigger, so listing it in
			' OperatedStates blocks every channel transition.
			ObjectId = "7938c407-db02-48fb-8dfc-d7d9a78a5342"
			' VB And does not short-circuit, so SenseTrigger runs even when the string tests fail;
			' it only reads state, so no effect follows. Example: d31 "Flashing", d32
			' "Switched_Off", d50 "ESTABLISHED" and ChgFlg9 True send (Flashing, Switched_Off).
			If d31in_Required_Channel_State1.GetLatchedValue = "Flashing" And d32in_Required_Channel_StateN.GetLatchedValue = "Switched_Off" And d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED" And SenseTrigger(ChgFlg9,ChangeEventsActive,ObjectId) Then
				RtsNotify(Me, NotifyEnum.NotifyTransition, "814e0745-97d7-4348-860e-38263e668bf4", 0, NullString)
				p10out.SendEvent(New Cd_Set_Output_Channels(OutputChannelControllableState.Flashing,OutputChannelControllableState.Switched_Off))
				' Clearing the flag keeps the later RtsRunToCompletion calls in the same pass from
				' sending the same command again.
				ChgFlg9 = False
				RetValue = True
				Return
			End If
		End If
		' Same pattern as the block above; only the d31/d32 pair, the flag and the command differ.
		If RtsCurrent_S_SCI_IO_Command = RtsS_SCI_IO_Command_States.RtsS_SCI_IO_Command_States_SENDING_OUTPUT_CHANNEL_COMMAND Then
			ObjectId = "7938c407-db02-48fb-8dfc-d7d9a78a5342"
			If d31in_Required_Channel_State1.GetLatchedValue = "Flashing" And d32in_Required_Channel_StateN.GetLatchedValue = "Switched_On" And d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED" And SenseTrigger(ChgFlg8,ChangeEventsActive,ObjectId) Then
				RtsNotify(Me, NotifyEnum.NotifyTransition, "1b3f8f4b-d16f-4a4b-99ef-6a66fd6dcb0e", 0, NullString)
				p10out.SendEvent(New Cd_Set_Output_Channels(OutputChannelControllableState.Flashing,OutputChannelControllableState.Switched_On))
				ChgFlg8 = False
				RetValue = True
				Return
			End If
		End If
		If RtsCurrent_S_SCI_IO_Command = RtsS_SCI_IO_Command_States.RtsS_SCI_IO_Command_States_SENDING_OUTPUT_CHANNEL_COMMAND Then
			ObjectId = "7938c407-db02-48fb-8dfc-d7d9a78a5342"
			If d31in_Required_Channel_State1.GetLatchedValue = "Flashing" And d32in_Required_Channel_StateN.GetLatchedValue = "Flashing" And d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED" And SenseTrigger(ChgFlg7,ChangeEventsActive,ObjectId) Then
				RtsNotify(Me, NotifyEnum.NotifyTransition, "ad5f4095-1578-40f5-b04e-36148b1a6c2f", 0, NullString)
				p10out.SendEvent(New Cd_Set_Output_Channels(OutputChannelControllableState.Flashing,OutputChannelControllableState.Flashing))
				ChgFlg7 = False
				RetValue = True
				Return
			End If
		End If
		If RtsCurrent_S_SCI_IO_Command = RtsS_SCI_IO_Command_States.RtsS_SCI_IO_Command_States_SENDING_OUTPUT_CHANNEL_COMMAND Then
			ObjectId = "7938c407-db02-48fb-8dfc-d7d9a78a5342"
			' Example: T30 goes False to True while d31 is "Switched_On", d32 "Flashing" and d50
			' "ESTABLISHED"; ChgFlg6 is set and this branch sends (Switched_On, Flashing). If d50
			' holds another value, nothing is sent, and the edge is not retried because
			' RunChangeEvents clears the flags and stores True as the last value.
			If d31in_Required_Channel_State1.GetLatchedValue = "Switched_On" And d32in_Required_Channel_StateN.GetLatchedValue = "Flashing" And d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED" And SenseTrigger(ChgFlg6,ChangeEventsActive,ObjectId) Then
				RtsNotify(Me, NotifyEnum.NotifyTransition, "71807b79-dcc6-4a77-ba56-651e06ced765", 0, NullString)
				p10out.SendEvent(New Cd_Set_Output_Channels(OutputChannelControllableState.Switched_On,OutputChannelControllableState.Flashing))
				ChgFlg6 = False
				RetValue = True
				Return
			End If
		End If
		If RtsCurrent_S_SCI_IO_Command = RtsS_SCI_IO_Command_States.RtsS_SCI_IO_Command_States_SENDING_OUTPUT_CHANNEL_COMMAND Then
			ObjectId = "7938c407-db02-48fb-8dfc-d7d9a78a5342"
			If d31in_Required_Channel_State1.GetLatchedValue = "Switched_On" And d32in_Required_Channel_StateN.GetLatchedValue = "Switched_Off" And d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED" And SenseTrigger(ChgFlg5,ChangeEventsActive,ObjectId) Then
				RtsNotify(Me, NotifyEnum.NotifyTransition, "ca04d252-c4e5-45ce-a4f5-c02da3ceebad", 0, NullString)
				p10out.SendEvent(New Cd_Set_Output_Channels(OutputChannelControllableState.Switched_On,OutputChannelControllableState.Switched_Off))
				ChgFlg5 = False
				RetValue = True
				Return
			End If
		End If
		If RtsCurrent_S_SCI_IO_Command = RtsS_SCI_IO_Command_States.RtsS_SCI_IO_Command_States_SENDING_OUTPUT_CHANNEL_COMMAND Then
			ObjectId = "7938c407-db02-48fb-8dfc-d7d9a78a5342"
			If d31in_Required_Channel_State1.GetLatchedValue = "Switched_On" And d32in_Required_Channel_StateN.GetLatchedValue = "Switched_On" And d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED" And SenseTrigger(ChgFlg4,ChangeEventsActive,ObjectId) Then
				RtsNotify(Me, NotifyEnum.NotifyTransition, "b12e05d0-62f0-4430-b136-b58577b76220", 0, NullString)
				p10out.SendEvent(New Cd_Set_Output_Channels(OutputChannelControllableState.Switched_On,OutputChannelControllableState.Switched_On))
				ChgFlg4 = False
				RetValue = True
				Return
			End If
		End If
		If RtsCurrent_S_SCI_IO_Command = RtsS_SCI_IO_Command_States.RtsS_SCI_IO_Command_States_SENDING_OUTPUT_CHANNEL_COMMAND Then
			ObjectId = "7938c407-db02-48fb-8dfc-d7d9a78a5342"
			If d31in_Required_Channel_State1.GetLatchedValue = "Switched_Off" And d32in_Required_Channel_StateN.GetLatchedValue = "Flashing" And d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED" And SenseTrigger(ChgFlg3,ChangeEventsActive,ObjectId) Then
				RtsNotify(Me, NotifyEnum.NotifyTransition, "fd4f46f3-f046-4c16-81c4-85011cbdef9d", 0, NullString)
				p10out.SendEvent(New Cd_Set_Output_Channels(OutputChannelControllableState.Switched_Off,OutputChannelControllableState.Flashing))
				ChgFlg3 = False
				RetValue = True
				Return
			End If
		End If
		If RtsCurrent_S_SCI_IO_Command = RtsS_SCI_IO_Command_States.RtsS_SCI_IO_Command_States_SENDING_OUTPUT_CHANNEL_COMMAND Then
			ObjectId = "7938c407-db02-48fb-8dfc-d7d9a78a5342"
			If d31in_Required_Channel_State1.GetLatchedValue = "Switched_Off" And d32in_Required_Channel_StateN.GetLatchedValue = "Switched_On" And d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED" And SenseTrigger(ChgFlg2,ChangeEventsActive,ObjectId) Then
				RtsNotify(Me, NotifyEnum.NotifyTransition, "3f95d361-0697-4469-80da-09448eb9b95d", 0, NullString)
				p10out.SendEvent(New Cd_Set_Output_Channels(OutputChannelControllableState.Switched_Off,OutputChannelControllableState.Switched_On))
				ChgFlg2 = False
				RetValue = True
				Return
			End If
		End If
		If RtsCurrent_S_SCI_IO_Command = RtsS_SCI_IO_Command_States.RtsS_SCI_IO_Command_States_SENDING_OUTPUT_CHANNEL_COMMAND Then
			ObjectId = "7938c407-db02-48fb-8dfc-d7d9a78a5342"
			' This is the last transition tried, so it fires only when no earlier pair matched.
			If d31in_Required_Channel_State1.GetLatchedValue = "Switched_Off" And d32in_Required_Channel_StateN.GetLatchedValue = "Switched_Off" And d50in_PDI_Connection_State.GetLatchedValue = "ESTABLISHED" And SenseTrigger(ChgFlg1,ChangeEventsActive,ObjectId) Then
				RtsNotify(Me, NotifyEnum.NotifyTransition, "e7d9f017-29f0-49c1-b86b-19be1c6a3840", 0, NullString)
				p10out.SendEvent(New Cd_Set_Output_Channels(OutputChannelControllableState.Switched_Off,OutputChannelControllableState.Switched_Off))
				ChgFlg1 = False
				RetValue = True
				Return
			End If
		End If
		' From NotIn, the initial pseudo-state is entered and exited and the initial transition is
		' reported before the real state is entered. RetValue True makes the startup loop in
		' SMQueueStep call again; that call returns False because change events are inactive.
		If RtsCurrent_S_SCI_IO_Command = RtsS_SCI_IO_Command_States.RtsS_SCI_IO_Command_States_NotIn_S_SCI_IO_Command Then
			ObjectId = "99520018-d85f-4f78-ab3a-c54b34551e4f"
			RtsNotify(Me, NotifyEnum.NotifyEnter, "99520018-d85f-4f78-ab3a-c54b34551e4f", 0, NullString)
			RtsNotify(Me, NotifyEnum.NotifyExit, "99520018-d85f-4f78-ab3a-c54b34551e4f", 0, NullString)
			RtsNotify(Me, NotifyEnum.NotifyTransition, "1e4c735e-3d0d-4ad1-9e8d-71ae6fd75e51", 0, NullString)
			RtsEnter_SENDING_OUTPUT_CHANNEL_COMMAND()
			RetValue = True
		Else
			RetValue = False
		End If
	End Sub
	
	''' <summary>
	''' Must run before SMQueueStep: it registers the callbacks for event injection and attribute
	''' access and sets the initial state under RtsBusy. SingleStep is not read here.
	''' </summary>
	Public Sub SMGInitialize(optional ByVal SingleStep As Boolean = false)
		SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
		SimInitialize()
		CurrentTime = New Time()
		RtsNotifySynchronous(Me, NotifyEnum.NotifyRegister, "94b04afb-e0f8-4bc2-bc47-ce930f0d99a6", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
		RtsCreateSemaphore(RtsBusy)
		RtsLock(RtsBusy)
		RtsCurrent_S_SCI_IO_Command = RtsS_SCI_IO_Command_States.RtsS_SCI_IO_Command_States_NotIn_S_SCI_IO_Command
		RtsUnlock(RtsBusy)
	End Sub
	
	''' <summary>
	''' Unregisters this instance from the notification layer that SMGInitialize registered it with.
	''' </summary>
	Public Sub SMGTerminate()
		RtsUnregister(Me)
	End Sub
	
	''' <summary>
	''' Records the state id in OperatedStates once, then notifies and tells SimCore before the
	''' state field changes, so the field is set last.
	''' </summary>
	Private Sub RtsEnter_SENDING_OUTPUT_CHANNEL_COMMAND()
		If Not OperatedStates.Contains("7938c407-db02-48fb-8dfc-d7d9a78a5342|") Then OperatedStates += "7938c407-db02-48fb-8dfc-d7d9a78a5342|"
		RtsNotify(Me, NotifyEnum.NotifyEnter, "7938c407-db02-48fb-8dfc-d7d9a78a5342", 0, NullString)
		SimCore.EnterState("7938c407-db02-48fb-8dfc-d7d9a78a5342", "SENDING_OUTPUT_CHANNEL_COMMAND")
		RtsCurrent_S_SCI_IO_Command = RtsS_SCI_IO_Command_States.RtsS_SCI_IO_Command_States_SENDING_OUTPUT_CHANNEL_COMMAND
	End Sub
	
	''' <summary>
	''' Notifies the exit only when the machine is actually in this state, then records the state id
	''' through RtsExitSSOf_SENDING_OUTPUT_CHANNEL_COMMAND.
	''' </summary>
	Private Sub RtsExit_SENDING_OUTPUT_CHANNEL_COMMAND()
		If RtsCurrent_S_SCI_IO_Command = RtsS_SCI_IO_Command_States.RtsS_SCI_IO_Command_States_SENDING_OUTPUT_CHANNEL_COMMAND Then
			RtsNotify(Me, NotifyEnum.NotifyExit, "7938c407-db02-48fb-8dfc-d7d9a78a5342", 0, NullString)
			RtsExitSSOf_SENDING_OUTPUT_CHANNEL_COMMAND()
		End If
	End Sub
	
	''' <summary>
	''' Registered as the inject callback; the body is empty, so RetValue keeps the value the caller
	''' passed.
	''' </summary>
	Private Shared Sub RtsInjectEvent(ByRef RetValue as integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As S_SCI_IO_Command)
	End Sub
	
	''' <summary>
	''' Looks attributes up by exact name. For an unknown name Value is left as passed and RetValue
	''' is 0. "$AttributeNames" returns a count followed by "|"-separated names.
	''' </summary>
	Private Shared Sub RtsGetAttributeValue(ByRef RetValue as integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As S_SCI_IO_Command)
		Dim rc As Integer = 0
		If Name = "RtsCurrent_S_SCI_IO_Command" Then
			rc = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_IO_Command, "RtsS_SCI_IO_Command_States")
		End If
		If Name = "RtsBusy" Then
			rc = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
		End If
		If Name = "RtsCurrent_S_SCI_IO_Command" Then
			rc = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_IO_Command, "RtsS_SCI_IO_Command_States")
		End If
		If Name = "RtsBusy" Then
			rc = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
		End If
		If Name = "$ClassID" Then
			Value = "94b04afb-e0f8-4bc2-bc47-ce930f0d99a6"
		End If
		If Name = "$Model" Then
			Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
		End If
		If Name = "$AttributeNames" Then
			Value = "4"
			Value = Value + "|" + "RtsCurrent_S_SCI_IO_Command"
			Value = Value + "|" + "RtsBusy"
			Value = Value + "|" + "RtsCurrent_S_SCI_IO_Command"
			Value = Value + "|" + "RtsBusy"
		End If
		RetValue = rc
	End Sub
	
	''' <summary>
	''' Converts Value back into the named field through TypeConverterBase; other names change
	''' nothing and return 0.
	''' </summary>
	Private Shared Sub RtsSetAttributeValue(ByRef RetValue as integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As S_SCI_IO_Command)
		Dim rc As Integer = 0
		If Name = "RtsCurrent_S_SCI_IO_Command" Then 
			rc = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_S_SCI_IO_Command, Value, "RtsS_SCI_IO_Command_States", GetType(RtsS_SCI_IO_Command_States))
		End If
		If Name = "RtsBusy" Then 
			rc = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))
		End If
		RetValue = rc
	End Sub
	
	''' <summary>
	''' Adds the state id to OperatedStates only if it is not listed yet, so repeated exits do not
	''' grow the string.
	''' </summary>
	Private Sub RtsExitSSOf_SENDING_OUTPUT_CHANNEL_COMMAND()
		If Not OperatedStates.Contains("7938c407-db02-48fb-8dfc-d7d9a78a5342|") Then OperatedStates += "7938c407-db02-48fb-8dfc-d7d9a78a5342|"
	End Sub
	
	''' <summary>
	''' Every step reports the same time-to-live, 10000 converted to Duration, whatever time is
	''' passed in.
	''' </summary>
	Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
		Dim tmpTTL As Duration = CType(10000,Duration)
		CurrentTime = NewCurrentTime
		TTL = tmpTTL
	End Sub

	''' <summary>
	''' The CurrentTime parameter shadows the field; SMStep copies it into the field.
	''' </summary>
	Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
		If Not SMStarted
			Dim Loop_RtsRunToCompletion As Boolean = True
			' Repeats until RtsRunToCompletion returns False, which happens on the second call
			' once the initial transition has moved the machine into
			' SENDING_OUTPUT_CHANNEL_COMMAND.
			While Loop_RtsRunToCompletion
				RtsRunToCompletion(Loop_RtsRunToCompletion)
			End While
			SMStarted = True
		End If
		' Queued messages are dispatched before RunChangeEvents reads the ports in this step.
		GetQueue().DispatchAllExisting(Me)
		SMStep(CurrentTime, TTL)
		RunChangeEvents()
	End Sub

	''' <summary>
	''' First pass: builds this step's edge flags and gives RtsRunToCompletion nine tries, one per
	''' possible transition. Then the last values are saved. The loop replays edges one flag at a
	''' time while any input port still reports a value to decrement. All flags are cleared at the
	''' end, so an edge never carries into the next step.
	''' </summary>
	Public Sub RunChangeEvents()
		Dim Dummy as Boolean = False
		' All nine expressions read the same pulsed input, so all nine flags are equal: an input
		' going False to True sets all nine; True to True sets none.
		Dim CurExpr0 as Boolean = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
		ChgFlg8 = EvalTrigger(CurExpr0, ChgFlgLast8)
		Dim CurExpr1 as Boolean = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
		ChgFlg2 = EvalTrigger(CurExpr1, ChgFlgLast2)
		Dim CurExpr2 as Boolean = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
		ChgFlg6 = EvalTrigger(CurExpr2, ChgFlgLast6)
		Dim CurExpr3 as Boolean = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
		ChgFlg9 = EvalTrigger(CurExpr3, ChgFlgLast9)
		Dim CurExpr4 as Boolean = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
		ChgFlg7 = EvalTrigger(CurExpr4, ChgFlgLast7)
		Dim CurExpr5 as Boolean = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
		ChgFlg4 = EvalTrigger(CurExpr5, ChgFlgLast4)
		Dim CurExpr6 as Boolean = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
		ChgFlg5 = EvalTrigger(CurExpr6, ChgFlgLast5)
		Dim CurExpr7 as Boolean = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
		ChgFlg1 = EvalTrigger(CurExpr7, ChgFlgLast1)
		Dim CurExpr8 as Boolean = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
		ChgFlg3 = EvalTrigger(CurExpr8, ChgFlgLast3)
		' The edges of this step, kept for the replay below: each pass clears the flag it fires.
		Dim Current0 = ChgFlg8
		Dim Current1 = ChgFlg2
		Dim Current2 = ChgFlg6
		Dim Current3 = ChgFlg9
		Dim Current4 = ChgFlg7
		Dim Current5 = ChgFlg4
		Dim Current6 = ChgFlg5
		Dim Current7 = ChgFlg1
		Dim Current8 = ChgFlg3
		' Emptied before the pass so a state id recorded earlier, such as by the entry at startup,
		' does not block SenseTrigger.
		OperatedStates = ""
		' Each call fires at most one transition and clears its flag; further calls in the same
		' pass then return False, because no other d31/d32 pair can match.
		RtsRunToCompletion(Dummy, True)
		RtsRunToCompletion(Dummy, True)
		RtsRunToCompletion(Dummy, True)
		RtsRunToCompletion(Dummy, True)
		RtsRunToCompletion(Dummy, True)
		RtsRunToCompletion(Dummy, True)
		RtsRunToCompletion(Dummy, True)
		RtsRunToCompletion(Dummy, True)
		RtsRunToCompletion(Dummy, True)
		' Stored after the pass, so EvalTrigger in the next step compares with the value seen in
		' this step.
		ChgFlgLast8 = CurExpr0
		ChgFlgLast2 = CurExpr1
		ChgFlgLast6 = CurExpr2
		ChgFlgLast9 = CurExpr3
		ChgFlgLast7 = CurExpr4
		ChgFlgLast4 = CurExpr5
		ChgFlgLast5 = CurExpr6
		ChgFlgLast1 = CurExpr7
		ChgFlgLast3 = CurExpr8
		
		' DecrementInPorts calls Decrement on all four inputs, and the loop runs while any of them
		' returns True.
		Do While DecrementInPorts()
			' The request input is read once with the ports masked and once unmasked; a replay
			' needs False masked and True unmasked.
			MaskInPorts(True)
			Dim InpValue0 As Boolean = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
			Dim InpValue1 As Boolean = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
			Dim InpValue2 As Boolean = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
			Dim InpValue3 As Boolean = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
			Dim InpValue4 As Boolean = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
			Dim InpValue5 As Boolean = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
			Dim InpValue6 As Boolean = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
			Dim InpValue7 As Boolean = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
			Dim InpValue8 As Boolean = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
			MaskInPorts(False)
			Dim NewValue0 = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
			Dim NewValue1 = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
			Dim NewValue2 = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
			Dim NewValue3 = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
			Dim NewValue4 = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
			Dim NewValue5 = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
			Dim NewValue6 = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
			Dim NewValue7 = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
			Dim NewValue8 = CBool(T30in_New_Output_Channel_State_Required.GetLatchedValue)
			' Fires only if this step had an edge (Current0) and the masked and unmasked reads
			' differ as stated. Only ChgFlg8 is set, so the replayed call can fire at most
			' transition 8.
			If Current0 And NewValue0 And Not InpValue0 Then
				ChgFlg8 = True
				ChgFlg2 = False
				ChgFlg6 = False
				ChgFlg9 = False
				ChgFlg7 = False
				ChgFlg4 = False
				ChgFlg5 = False
				ChgFlg1 = False
				ChgFlg3 = False
				OperatedStates = ""
				RtsRunToCompletion(Dummy, True)
			End If
			' Same replay for flag 2; the eight blocks after the first differ only in which flag
			' they set.
			If Current1 And NewValue1 And Not InpValue1 Then
				ChgFlg8 = False
				ChgFlg2 = True
				ChgFlg6 = False
				ChgFlg9 = False
				ChgFlg7 = False
				ChgFlg4 = False
				ChgFlg5 = False
				ChgFlg1 = False
				ChgFlg3 = False
				OperatedStates = ""
				RtsRunToCompletion(Dummy, True)
			End If
			If Current2 And NewValue2 And Not InpValue2 Then
				ChgFlg8 = False
				ChgFlg2 = False
				ChgFlg6 = True
				ChgFlg9 = False
				ChgFlg7 = False
				ChgFlg4 = False
				ChgFlg5 = False
				ChgFlg1 = False
				ChgFlg3 = False
				OperatedStates = ""
				RtsRunToCompletion(Dummy, True)
			End If
			If Current3 And NewValue3 And Not InpValue3 Then
				ChgFlg8 = False
				ChgFlg2 = False
				ChgFlg6 = False
				ChgFlg9 = True
				ChgFlg7 = False
				ChgFlg4 = False
				ChgFlg5 = False
				ChgFlg1 = False
				ChgFlg3 = False
				OperatedStates = ""
				RtsRunToCompletion(Dummy, True)
			End If
			If Current4 And NewValue4 And Not InpValue4 Then
				ChgFlg8 = False
				ChgFlg2 = False
				ChgFlg6 = False
				ChgFlg9 = False
				ChgFlg7 = True
				ChgFlg4 = False
				ChgFlg5 = False
				ChgFlg1 = False
				ChgFlg3 = False
				OperatedStates = ""
				RtsRunToCompletion(Dummy, True)
			End If
			If Current5 And NewValue5 And Not InpValue5 Then
				ChgFlg8 = False
				ChgFlg2 = False
				ChgFlg6 = False
				ChgFlg9 = False
				ChgFlg7 = False
				ChgFlg4 = True
				ChgFlg5 = False
				ChgFlg1 = False
				ChgFlg3 = False
				OperatedStates = ""
				RtsRunToCompletion(Dummy, True)
			End If
			If Current6 And NewValue6 And Not InpValue6 Then
				ChgFlg8 = False
				ChgFlg2 = False
				ChgFlg6 = False
				ChgFlg9 = False
				ChgFlg7 = False
				ChgFlg4 = False
				ChgFlg5 = True
				ChgFlg1 = False
				ChgFlg3 = False
				OperatedStates = ""
				RtsRunToCompletion(Dummy, True)
			End If
			If Current7 And NewValue7 And Not InpValue7 Then
				ChgFlg8 = False
				ChgFlg2 = False
				ChgFlg6 = False
				ChgFlg9 = False
				ChgFlg7 = False
				ChgFlg4 = False
				ChgFlg5 = False
				ChgFlg1 = True
				ChgFlg3 = False
				OperatedStates = ""
				RtsRunToCompletion(Dummy, True)
			End If
			If Current8 And NewValue8 And Not InpValue8 Then
				ChgFlg8 = False
				ChgFlg2 = False
				ChgFlg6 = False
				ChgFlg9 = False
				ChgFlg7 = False
				ChgFlg4 = False
				ChgFlg5 = False
				ChgFlg1 = False
				ChgFlg3 = True
				OperatedStates = ""
				RtsRunToCompletion(Dummy, True)
			End If
		Loop
		' Clearing all flags means an unfired edge is not kept for the next SMQueueStep.
		ChgFlg8 = False
		ChgFlg2 = False
		ChgFlg6 = False
		ChgFlg9 = False
		ChgFlg7 = False
		ChgFlg4 = False
		ChgFlg5 = False
		ChgFlg1 = False
		ChgFlg3 = False
	
	End Sub
	
	''' <summary>
	''' Returns True only when change events are active, ThisState + "|" is absent from
	''' OperatedStates and ExprValue is True. Example: active True, OperatedStates "" and ExprValue
	''' True return True; active False always returns False.
	''' </summary>
	Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
		Dim Result As Boolean = False
		If ChangeEventActive Then
			If OperatedStates.Contains(ThisState + "|") Then 
			ElseIf ExprValue 
				Result = True
			End If
		End If
		Return Result
	End Function

	''' <summary>
	''' Rising-edge test: False then True gives True; True then True, True then False and False then
	''' False give False.
	''' </summary>
	Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean 
		Dim Result As Boolean = False
		If ExprValue And Not LastExprValue Then
			Result = True
		End If
		Return Result
	End Function

	''' <summary>
	''' VB Or does not short-circuit, so every port's Decrement runs on each call even after one has
	''' returned True.
	''' </summary>
	Public Function DecrementInPorts() as Boolean
		Dim RetValue as Boolean = False
		RetValue = RetValue Or d31in_Required_Channel_State1.Decrement
		RetValue = RetValue Or d32in_Required_Channel_StateN.Decrement
		RetValue = RetValue Or d50in_PDI_Connection_State.Decrement
		RetValue = RetValue Or T30in_New_Output_Channel_State_Required.Decrement
		Return RetValue
	End Function
	
	''' <summary>
	''' Applies the same mask setting to all four input ports; RunChangeEvents sets True before the
	''' masked reads and False afterwards.
	''' </summary>
	Public Sub MaskInPorts(ByVal What as Boolean)
		d31in_Required_Channel_State1.Mask(What)
		d32in_Required_Channel_StateN.Mask(What)
		d50in_PDI_Connection_State.Mask(What)
		T30in_New_Output_Channel_State_Required.Mask(What)
	End Sub
	
	''' <summary>
	''' Overridable, so a subclass can supply another queue; SMQueueStep drains whatever is returned
	''' here.
	''' </summary>
	Public Overridable Function GetQueue() As SMQueue Implements SMSupport.SMQueued.GetQueue
		Return TheQueue
	End Function
	
	
	''' <summary>
	''' Output for Cd_Set_Output_Channels commands; each command carries the state for channel 1 and
	''' then the state for channel N.
	''' </summary>
	Protected p10out As SySimFWK.OInputOutputPort(Of SCI_IO_1)
	''' <summary>
	''' Compared as the strings "Flashing", "Switched_On" and "Switched_Off"; any other value
	''' matches no transition.
	''' </summary>
	Protected d31in_Required_Channel_State1 As SySimFWK.OInputPort(Of String)
	''' <summary>
	''' A transition can fire only while this reads "ESTABLISHED".
	''' </summary>
	Protected d50in_PDI_Connection_State As SySimFWK.OInputPort(Of String)
	''' <summary>
	''' Converted with CBool before each read is compared; its False to True edges are what start
	''' commands.
	''' </summary>
	Protected T30in_New_Output_Channel_State_Required As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
	Protected d32in_Required_Channel_StateN As SySimFWK.OInputPort(Of String)
	
	''' <summary>
	''' Add a type conveter. For a converter to work, a ConvertTo method
	''' and/or the ConvertFrom method must be implemented
	''' by the user
	''' </summary>
	''' <seealso cref="VBTypeConverterBase.ConvertTo"/>
	''' <seealso cref="VBTypeConverterBase.ConvertFrom"/>
	Public class TypeConverter
		Inherits TypeConverterBase
	End Class
	
End Class
End Namespace
