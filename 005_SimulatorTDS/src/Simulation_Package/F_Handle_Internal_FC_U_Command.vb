' Runs a small state machine that waits in one receiving state and, on each rising edge of a
' pulsed boolean input, sends a request marked with an internal source on its output port.
' SMGInitialize must run first: it registers the simulator callbacks and puts the machine in its
' not-started state. SMQueueStep then drives everything. On its first call it runs the start-up
' transitions until none fire, and after that it dispatches queued messages, records the time and
' evaluates input edges. The OperatedStates string is shared by these steps and lists the states
' that have already acted in the current pass, so one pass cannot fire a state twice.
Option Strict Off
Option Explicit On

Imports SMSupport
Imports SimSupport
Imports SySimFWK
Imports EULYNX_Profile.Data_Types

Namespace Simulation_Package

<System.ComponentModel.ToolboxItem(False)>  _
Public Class F_Handle_Internal_FC_U_Command
	Implements SMQueued

#Region " State Model Implementation Part "

' ************************************************************
' 	State Model F_Handle_Internal_FC_U_Command
' ************************************************************

	Public Enum RtsF_Handle_Internal_FC_U_Command_States
		RtsF_Handle_Internal_FC_U_Command_States_RECEIVING_COMMANDS_FROM_INTERNAL
		''' <summary>
		''' Before start-up the machine is in this state, and RtsRunToCompletion then takes the
		''' initial transition into the receiving state.
		''' </summary>
		RtsF_Handle_Internal_FC_U_Command_States_NotIn_F_Handle_Internal_FC_U_Command
	End Enum
	
	''' <summary>
	''' SMGInitialize sets this to NotIn, RtsEnter_RECEIVING_COMMANDS_FROM_INTERNAL changes it, and
	''' the simulator can also write it through RtsSetAttributeValue.
	''' </summary>
	Private RtsCurrent_F_Handle_Internal_FC_U_Command As RtsF_Handle_Internal_FC_U_Command_States

	Private RtsBusy As RtsSemaphore
	
	Const TickDivider As Single = 0.05F
	''' <summary>
	''' Input value seen by the previous RunChangeEvents pass, so that only a change from False to
	''' True raises ChgFlg1.
	''' </summary>
	Dim ChgFlgLast1 As Boolean
	''' <summary>
	''' Edge flag that RtsRunToCompletion reads; RunChangeEvents sets it and clears it again at its
	''' end.
	''' </summary>
	Dim ChgFlg1 As Boolean
	
	''' <summary>
	''' Takes at most one transition per call and sets RetValue True only if one fired. At start-up
	''' the first call leaves NotIn and returns True. The second call finds the receiving state, but
	''' change events are off, so SenseTrigger fails, the NotIn check fails and RetValue is False,
	''' which stops the start-up loop.
	''' </summary>
	Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
		Dim ThisState As String = Nothing

		Select Case RtsCurrent_F_Handle_Internal_FC_U_Command
		Case RtsF_Handle_Internal_FC_U_Command_States.RtsF_Handle_Internal_FC_U_Command_States_RECEIVING_COMMANDS_FROM_INTERNAL
			ThisState = "b8f3b858-0903-417c-bdff-d406e822fb80"
			If SenseTrigger(ChgFlg1,ChangeEventsActive,ThisState) Then
				SimPrimitives.RtsNotify(Me,SimPrimitives.NotifyEnum.NotifyEnumTransition,"110ef124-f7ab-4343-9b37-d258db56853e",0,SimPrimitives.NullString)
				' The state does not change here: no exit or entry routine runs, so the machine
				' stays ready for the next edge.
				p90out.SendEvent(New Request_FC_U(SourceOfCommand.Internal))
				' Marked as operated right after sending, so the same edge cannot send a second
				' request in this pass.
				OperatedStates = OperatedStates & ThisState & "|"
				RetValue = True
				Exit Sub
			End If
		End Select

		' For the initial pseudo-state the simulator gets an enter and an exit notification and
		' then the transition notice, before the real state is entered.
		If RtsCurrent_F_Handle_Internal_FC_U_Command = RtsF_Handle_Internal_FC_U_Command_States.RtsF_Handle_Internal_FC_U_Command_States_NotIn_F_Handle_Internal_FC_U_Command Then 
			ThisState = "542724b3-51cf-46b4-8254-59b1e1c7a00d"
			SimPrimitives.RtsNotify(Me,SimPrimitives.NotifyEnum.NotifyEnumEnterState,"542724b3-51cf-46b4-8254-59b1e1c7a00d",0,SimPrimitives.NullString)
			SimPrimitives.RtsNotify(Me,SimPrimitives.NotifyEnum.NotifyEnumExitState,"542724b3-51cf-46b4-8254-59b1e1c7a00d",0,SimPrimitives.NullString)
			SimPrimitives.RtsNotify(Me,SimPrimitives.NotifyEnum.NotifyEnumTransition,"54db42bd-69fe-477e-874e-e0336f9e0213",0,SimPrimitives.NullString)
			RtsEnter_RECEIVING_COMMANDS_FROM_INTERNAL
			RetValue = True
		Else
			RetValue = False
		End If
		
	End Sub

	Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
		SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
		SimPrimitives.SimInitialize()
	
	CurrentTime = Nothing

		' The three shared callbacks are handed over so the simulator can inject events and read
		' or write attributes of this instance.
		SimPrimitives.RtsNotifySynchronous(Me,SimPrimitives.NotifyEnum.NotifyEnumCreate,"54a2c9fb-18cd-4852-86d8-549503b35c3f",0,SimPrimitives.NullString,AddressOf RtsInjectEvent,AddressOf RtsGetAttributeValue,AddressOf RtsSetAttributeValue)

		RtsBase.RtsCreateSemaphore(RtsBusy)
		RtsBase.RtsLock(RtsBusy)
		RtsCurrent_F_Handle_Internal_FC_U_Command = RtsF_Handle_Internal_FC_U_Command_States.RtsF_Handle_Internal_FC_U_Command_States_NotIn_F_Handle_Internal_FC_U_Command
		
		RtsBase.RtsUnlock(RtsBusy)

	End Sub

	Public Sub SMGTerminate()
		
		SimPrimitives.RtsUnregister(Me)
		
	End Sub

	''' <summary>
	''' The state is added to OperatedStates before anything else, so it cannot fire in the same
	''' pass in which it was entered. The current-state field is assigned last, after the
	''' notifications.
	''' </summary>
	Private Sub RtsEnter_RECEIVING_COMMANDS_FROM_INTERNAL()

		If Not OperatedStates.Contains("b8f3b858-0903-417c-bdff-d406e822fb80|") Then 
			OperatedStates = OperatedStates & "b8f3b858-0903-417c-bdff-d406e822fb80|"
		End If

		SimPrimitives.RtsNotify(Me,SimPrimitives.NotifyEnum.NotifyEnumEnterState,"b8f3b858-0903-417c-bdff-d406e822fb80",0,SimPrimitives.NullString)

		SimCore.EnterState("b8f3b858-0903-417c-bdff-d406e822fb80", "RECEIVING_COMMANDS_FROM_INTERNAL")
		RtsCurrent_F_Handle_Internal_FC_U_Command = RtsF_Handle_Internal_FC_U_Command_States.RtsF_Handle_Internal_FC_U_Command_States_RECEIVING_COMMANDS_FROM_INTERNAL
		
	End Sub

	''' <summary>
	''' Only sends the exit notification when the machine really is in the receiving state.
	''' </summary>
	Private Sub RtsExit_RECEIVING_COMMANDS_FROM_INTERNAL()

		if RtsCurrent_F_Handle_Internal_FC_U_Command = RtsF_Handle_Internal_FC_U_Command_States.RtsF_Handle_Internal_FC_U_Command_States_RECEIVING_COMMANDS_FROM_INTERNAL then	
			SimPrimitives.RtsNotify(Me,SimPrimitives.NotifyEnum.NotifyEnumExitState,"b8f3b858-0903-417c-bdff-d406e822fb80",0,SimPrimitives.NullString)

			RtsExitSSOf_RECEIVING_COMMANDS_FROM_INTERNAL()
		end if
		
	End Sub

#Region " Inject event handling "

	''' <summary>
	''' The body is empty, so an injected event changes nothing and RetValue keeps the value passed
	''' in.
	''' </summary>
	Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_Handle_Internal_FC_U_Command)

	End Sub

#End Region

#Region " Attribute access functions "

	''' <summary>
	''' Each name is compared against every check, so a name that matches twice writes the same
	''' result twice. An unknown name leaves Value unchanged and returns 0. For $AttributeNames the
	''' leading 4 counts the four pipe-separated entries that follow, and each of the two names
	''' appears twice.
	''' </summary>
	Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Handle_Internal_FC_U_Command)
		Dim Ret As Integer = 0

		If Name = "RtsCurrent_F_Handle_Internal_FC_U_Command" Then
				Ret = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Handle_Internal_FC_U_Command, "RtsF_Handle_Internal_FC_U_Command_States")
		End If
		If Name = "RtsBusy" Then
			Ret = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
		End If

		If Name = "RtsCurrent_F_Handle_Internal_FC_U_Command" Then
				Ret = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Handle_Internal_FC_U_Command, "RtsF_Handle_Internal_FC_U_Command_States")
		End If
		If Name = "RtsBusy" Then
			Ret = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
		End If

		If Name = "$ClassID" Then
			Value = "54a2c9fb-18cd-4852-86d8-549503b35c3f"
		End If

		If Name = "$Model" Then
			Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
		End If

		If Name = "$AttributeNames" Then
			Value = "4"
			Value = Value & "|RtsCurrent_F_Handle_Internal_FC_U_Command"
			Value = Value & "|RtsBusy"
			Value = Value & "|RtsCurrent_F_Handle_Internal_FC_U_Command"
			Value = Value & "|RtsBusy"
		End If
		RetValue = Ret
	End Sub

	''' <summary>
	''' Only the state field and the semaphore can be written; any other name returns 0 and changes
	''' nothing.
	''' </summary>
	Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Handle_Internal_FC_U_Command)
		Dim Ret As Integer = 0

		If Name = "RtsCurrent_F_Handle_Internal_FC_U_Command" Then
			Ret = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_Handle_Internal_FC_U_Command,Value,"RtsF_Handle_Internal_FC_U_Command_States",GetType(F_Handle_Internal_FC_U_Command.RtsF_Handle_Internal_FC_U_Command_States))
		End If
		If Name = "RtsBusy" Then
			Ret = TypeConverterBase.ConvertFromString(pInstance.RtsBusy,Value,"SMSupport.RtsSemaphore",GetType(SMSupport.RtsSemaphore))
		End If
		RetValue = Ret
	End Sub

#End Region

	''' <summary>
	''' On exit the state is also marked as operated, so it cannot act again later in the same pass.
	''' </summary>
	Private Sub RtsExitSSOf_RECEIVING_COMMANDS_FROM_INTERNAL()
		
		If Not OperatedStates.Contains("b8f3b858-0903-417c-bdff-d406e822fb80|") Then 
			OperatedStates = OperatedStates & "b8f3b858-0903-417c-bdff-d406e822fb80|"
		End If
		
	End Sub

	''' <summary>
	''' No time-based transitions are evaluated here. TTL is always overwritten with 10000, which
	''' requests the next step after that duration.
	''' </summary>
	Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
		Dim NewTTL As Duration = 10000

		CurrentTime = NewCurrentTime

		TTL = NewTTL
	End Sub

	Private CurrentTime As Time

	''' <summary>
	''' State identifiers, each ending in a pipe, so Contains with the trailing pipe matches whole
	''' entries only.
	''' </summary>
	Private OperatedStates As String = ""

	' statemodel interface

	Private SMStarted As Boolean

	''' <summary>
	''' The start-up loop runs only once, on the first call. The later order is: queued messages,
	''' then the time update, then the input edges.
	''' </summary>
	Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time,ByRef TTL As SMSupport.Duration)
		If Not SMStarted Then
			Dim tRetValue As Boolean = True
			Do While tRetValue
				RtsRunToCompletion(tRetValue)
			Loop
			SMStarted = True
		End If
		GetQueue.DispatchAllExisting(Me)
		SMStep(CurrentTime,TTL)
		RunChangeEvents()
	End Sub

	''' <summary>
	''' Example: the last value was False and the latched value is now True, so ChgFlg1 becomes True
	''' and one request is sent. On the next pass a True value gives no edge. The loop that follows
	''' handles further queued pulses. It reads the port masked and unmasked, and runs again when
	''' the flag is still set, the unmasked read is True and the masked read is False.
	''' OperatedStates is cleared before each run so that the state may fire again.
	''' </summary>
	Public Sub RunChangeEvents()
		Dim RetValue As Boolean = False
		Dim CurInVal1 As Boolean
		
		CurInVal1 = CType(T33in_FC_U.GetLatchedValue(), Boolean)
		ChgFlg1 = EvalTrigger(CurInVal1,ChgFlgLast1)

		OperatedStates = ""
		RtsRunToCompletion(RetValue,True)
		ChgFlgLast1 = CurInVal1
		
		Do While DecrementInPorts()
			MaskInPorts(True)
			Dim CurInLatched As Boolean = CType(T33in_FC_U.GetLatchedValue(), Boolean)
			MaskInPorts(False)
			Dim CurInValue As Boolean= CType(T33in_FC_U.GetLatchedValue(), Boolean)
			Dim OldChgFlg As Boolean = ChgFlg1
			If OldChgFlg And CurInValue And Not CurInLatched Then
				ChgFlg1 = True
				OperatedStates = ""
				RtsRunToCompletion(RetValue,True)
			End If
		Loop
		ChgFlg1 = False
	End Sub

	''' <summary>
	''' Fires only when change events are enabled, the state has not yet acted in this pass and the
	''' edge flag is True.
	''' </summary>
	Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean

		SenseTrigger = False
		If ChangeEventActive Then 
			If Not OperatedStates.Contains(ThisState & "|") Then 
				If ExprValue Then 
					SenseTrigger = True
				End If
			End If
		End If
		
	End Function

	''' <summary>
	''' Detects a rising edge: the arguments (True, False) give True, while (True, True) and (False,
	''' x) give False.
	''' </summary>
	Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean

		EvalTrigger = False

		If ExprValue And Not LastExprValue Then
			EvalTrigger = True
		End If
		
	End Function

	''' <summary>
	''' Returns what the single input port's Decrement reports; RunChangeEvents loops while this is
	''' True.
	''' </summary>
	Public Function DecrementInPorts() As Boolean
		Dim RetValue As Boolean = False

		RetValue = RetValue Or T33in_FC_U.Decrement()

		Return RetValue
	End Function

	Public Sub MaskInPorts(ByVal What As Boolean)
		T33in_FC_U.Mask(What)
	End Sub

#End Region

#Region " Message Queue Handling "

	Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
		Return TheQueue
	End Function

	''' <summary>
	''' DispatchOne records the sender, but its Select Case has no branches, so queued messages
	''' cause no transitions.
	''' </summary>
	Protected Class F_Handle_Internal_FC_U_CommandSMQueue
		Inherits SMQueue

		Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
			Dim ThisStatemodel As F_Handle_Internal_FC_U_Command = CType(Target, F_Handle_Internal_FC_U_Command)

			ThisStatemodel.Sender = Msg.GetSender

			Select Case Msg.GetId  ' MessageCode
			End Select
		End Sub
	End Class

	''' <summary>
	''' Each instance gets its own queue, which GetQueue returns.
	''' </summary>
	Private TheQueue As F_Handle_Internal_FC_U_CommandSMQueue = New F_Handle_Internal_FC_U_CommandSMQueue

#End Region

#Region " Access binding "

	Public Class TypeConverter
		Inherits TypeConverterBase

		Public Sub New()
		End Sub
	End Class

	''' <summary>
	''' Used to report state entry to the device core, together with the state's display name.
	''' </summary>
	Private WithEvents SimCore As OSimDeviceCore

#Region " DataOutPorts "

#Region " DataOutPorts variables "

	' current current values 
	Protected p90out As OOutputPort(Of Request_Commands)

#End Region

#End Region

#Region " DataInPorts "

#Region " Attribute variables "

	''' <summary>
	''' The pulsed input whose latched value is cast to Boolean and checked for rising edges.
	''' </summary>
	Protected T33in_FC_U As OInputPort(Of PulsedIn) 

#End Region

#End Region

#End Region

	''' <summary>
	''' Set by DispatchOne from each dispatched message.
	''' </summary>
	Protected Sender As System.Object

End Class

End Namespace
