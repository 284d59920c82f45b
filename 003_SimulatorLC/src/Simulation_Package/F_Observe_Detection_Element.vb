' Simulates a detection element that follows a textual status input and republishes it as
' "Occupied", "Vacant" or "Failed" on an output port. The element's status only changes while a
' boolean enable input is true. On the first queued step the machine leaves its not-started marker
' and enters WAITING. After that, each step dispatches queued messages, advances time and calls
' RunChangeEvents. RunChangeEvents turns rising edges of the input conditions into the ChgFlg
' flags that RtsRunToCompletion consumes to pick a transition. OperatedStates is shared between
' these methods and limits each state to one move per evaluation pass.
Option Strict Off
Option Explicit On

Imports SySimFWK
Imports SMSupport
Imports SimSupport

Imports TypeConverter = SMSupport.TypeConverterBase

Namespace Simulation_Package
''' <summary>
''' Simulated device class driven through the SMQueued contract; the framework calls SMGInitialize
''' first, then SMQueueStep repeatedly, then SMGTerminate.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> 
Public Class F_Observe_Detection_Element
	Implements SMQueued

	''' <summary>
	''' States of the machine. OCCUPIED is the first member, so it is the zero default of an
	''' uninitialised field; SMGInitialize must overwrite that with the NotIn marker before the
	''' first step.
	''' </summary>
	Public Enum RtsF_Observe_Detection_Element_States
		RtsF_Observe_Detection_Element_States_OCCUPIED
		RtsF_Observe_Detection_Element_States_TECHNICAL_FAILURE
		RtsF_Observe_Detection_Element_States_VACANT
		RtsF_Observe_Detection_Element_States_WAITING
		''' <summary>
		''' Marker for "not yet started"; only the startup branch of RtsRunToCompletion leaves it,
		''' and it always goes to WAITING.
		''' </summary>
		RtsF_Observe_Detection_Element_States_NotIn_F_Observe_Detection_Element
	End Enum

	''' <summary>
	''' Current state; written only by the RtsEnter_ methods, SMGInitialize and
	''' RtsSetAttributeValue.
	''' </summary>
	Private RtsCurrent_F_Observe_Detection_Element As RtsF_Observe_Detection_Element_States

	''' <summary>
	''' Semaphore held while SMGInitialize sets the starting state; it can also be read or written
	''' through the attribute callbacks.
	''' </summary>
	Private RtsBusy As RtsSemaphore

	''' <summary>
	''' Takes at most one transition and reports through RetValue whether it did, so callers repeat
	''' it to reach a stable state. Branches are tried in fixed order, and the first SenseTrigger
	''' that passes wins. When ChangeEventsActive is False, SenseTrigger always fails, so only the
	''' unconditional NotIn-to-WAITING step can fire.
	''' </summary>
	Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
		Dim ThisState As String = Nothing
		' Unconditional start transition: begin and end notifications for the event, a splitter
		' notification, then entry into WAITING.
		If RtsCurrent_F_Observe_Detection_Element = RtsF_Observe_Detection_Element_States.RtsF_Observe_Detection_Element_States_NotIn_F_Observe_Detection_Element Then
			ThisState = "ce94f9c4-fb0a-4598-8c45-442f7e1ec88e"
			'Begin RtsNotifyTransition {Event}
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyBegin, "ce94f9c4-fb0a-4598-8c45-442f7e1ec88e", 0, SimPrimitives.NullString)
			'End RtsNotifyTransition {Event}
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyEnd, "ce94f9c4-fb0a-4598-8c45-442f7e1ec88e", 0, SimPrimitives.NullString)
			' State {Splitter}
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyState, "5d6ff0eb-45ae-458a-b23e-4d55137ec939", 0, SimPrimitives.NullString)
			RtsEnter_WAITING()
			RetValue = True
			Return
		ElseIf RtsCurrent_F_Observe_Detection_Element = RtsF_Observe_Detection_Element_States.RtsF_Observe_Detection_Element_States_OCCUPIED Then
			ThisState = "b3268a4f-20f4-42f2-9aad-600df1511043"
			If SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState) = True Then
				RtsExit_OCCUPIED()
				'State {Splitter}
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyState, "c73ea8ff-65d7-4e9f-8416-f8119a0c8945", 0, SimPrimitives.NullString)
				RtsEnter_VACANT()
				RetValue = True
				Return
			End If
		End If
		If RtsCurrent_F_Observe_Detection_Element = RtsF_Observe_Detection_Element_States.RtsF_Observe_Detection_Element_States_OCCUPIED Then
			ThisState = "b3268a4f-20f4-42f2-9aad-600df1511043"
			If SenseTrigger(ChgFlg2, ChangeEventsActive, ThisState) = True Then
				RtsExit_OCCUPIED()
				'State {Splitter}
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyState, "1eb697c1-0c7f-4c96-9fa8-eda2515a1745", 0, SimPrimitives.NullString)
				RtsEnter_TECHNICAL_FAILURE()
				RetValue = True
				Return
			End If
		End If
		' TECHNICAL_FAILURE exits on flag 3 ("occupied") to OCCUPIED, or on flag 4 ("vacant") to
		' VACANT.
		If RtsCurrent_F_Observe_Detection_Element = RtsF_Observe_Detection_Element_States.RtsF_Observe_Detection_Element_States_TECHNICAL_FAILURE Then
			ThisState = "b33b9a41-448b-4bc5-9571-f9c86461ed56"
			If SenseTrigger(ChgFlg3, ChangeEventsActive, ThisState) = True Then
				RtsExit_TECHNICAL_FAILURE()
				'State {Splitter}
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyState, "edf9c2b1-1f5b-43c7-bf67-180e1c5d9dec", 0, SimPrimitives.NullString)
				RtsEnter_OCCUPIED()
				RetValue = True
				Return
			End If
		End If
		If RtsCurrent_F_Observe_Detection_Element = RtsF_Observe_Detection_Element_States.RtsF_Observe_Detection_Element_States_TECHNICAL_FAILURE Then
			ThisState = "b33b9a41-448b-4bc5-9571-f9c86461ed56"
			If SenseTrigger(ChgFlg4, ChangeEventsActive, ThisState) = True Then
				RtsExit_TECHNICAL_FAILURE()
				'State {Splitter}
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyState, "6587d227-6388-422b-9619-961ef0eb6b9a", 0, SimPrimitives.NullString)
				RtsEnter_VACANT()
				RetValue = True
				Return
			End If
		End If
		' VACANT exits on flag 5 ("occupied") to OCCUPIED, or on flag 6 ("failed") to
		' TECHNICAL_FAILURE.
		If RtsCurrent_F_Observe_Detection_Element = RtsF_Observe_Detection_Element_States.RtsF_Observe_Detection_Element_States_VACANT Then
			ThisState = "7efa281d-90e4-453a-a9db-2ccb74b6a4b4"
			If SenseTrigger(ChgFlg5, ChangeEventsActive, ThisState) = True Then
				RtsExit_VACANT()
				'State {Splitter}
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyState, "91013cfb-9b15-4bd6-996f-9fa67aa502dc", 0, SimPrimitives.NullString)
				RtsEnter_OCCUPIED()
				RetValue = True
				Return
			End If
		End If
		If RtsCurrent_F_Observe_Detection_Element = RtsF_Observe_Detection_Element_States.RtsF_Observe_Detection_Element_States_VACANT Then
			ThisState = "7efa281d-90e4-453a-a9db-2ccb74b6a4b4"
			If SenseTrigger(ChgFlg6, ChangeEventsActive, ThisState) = True Then
				RtsExit_VACANT()
				'State {Splitter}
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyState, "092b1361-1083-4c7e-ae79-05e5c0bf5ce8", 0, SimPrimitives.NullString)
				RtsEnter_TECHNICAL_FAILURE()
				RetValue = True
				Return
			End If
		End If
		' WAITING has three exits, on flags 7, 8 and 9, to OCCUPIED, VACANT and TECHNICAL_FAILURE
		' respectively.
		If RtsCurrent_F_Observe_Detection_Element = RtsF_Observe_Detection_Element_States.RtsF_Observe_Detection_Element_States_WAITING Then
			ThisState = "3aa37b0b-9530-4911-b038-0e78cd6a9c11"
			If SenseTrigger(ChgFlg7, ChangeEventsActive, ThisState) = True Then
				RtsExit_WAITING()
				'State {Splitter}
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyState, "56c8fbe0-8ce8-458a-a21b-7c95f874f26c", 0, SimPrimitives.NullString)
				RtsEnter_OCCUPIED()
				RetValue = True
				Return
			End If
		End If
		If RtsCurrent_F_Observe_Detection_Element = RtsF_Observe_Detection_Element_States.RtsF_Observe_Detection_Element_States_WAITING Then
			ThisState = "3aa37b0b-9530-4911-b038-0e78cd6a9c11"
			If SenseTrigger(ChgFlg8, ChangeEventsActive, ThisState) = True Then
				RtsExit_WAITING()
				'State {Splitter}
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyState, "e0c5b0d4-e95a-4565-808e-7ee9083f91e8", 0, SimPrimitives.NullString)
				RtsEnter_VACANT()
				RetValue = True
				Return
			End If
		End If
		If RtsCurrent_F_Observe_Detection_Element = RtsF_Observe_Detection_Element_States.RtsF_Observe_Detection_Element_States_WAITING Then
			ThisState = "3aa37b0b-9530-4911-b038-0e78cd6a9c11"
			If SenseTrigger(ChgFlg9, ChangeEventsActive, ThisState) = True Then
				RtsExit_WAITING()
				'State {Splitter}
				SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyState, "e5427633-1228-4537-b46b-4f8412442592", 0, SimPrimitives.NullString)
				RtsEnter_TECHNICAL_FAILURE()
				RetValue = True
				Return
			End If
		End If
		' Reached only when no branch fired, which ends the caller's repeat loop.
		RetValue = False
	End Sub


	''' <summary>
	''' Each ChgFlgN holds the rising edge of condition N for the current pass, and ChgFlgLastN
	''' holds that condition's value from the previous RunChangeEvents call. Example: if condition 5
	''' was False last call and is True now, EvalTrigger sets ChgFlg5 True for this pass only.
	''' </summary>
	Private ChgFlgLast6 As Boolean
	Private ChgFlg6 As Boolean
	Private ChgFlgLast1 As Boolean
	Private ChgFlg1 As Boolean
	Private ChgFlgLast7 As Boolean
	Private ChgFlg7 As Boolean
	Private ChgFlgLast2 As Boolean
	Private ChgFlg2 As Boolean
	Private ChgFlgLast5 As Boolean
	Private ChgFlg5 As Boolean
	Private ChgFlgLast4 As Boolean
	Private ChgFlg4 As Boolean
	Private ChgFlgLast3 As Boolean
	Private ChgFlg3 As Boolean
	Private ChgFlgLast8 As Boolean
	Private ChgFlg8 As Boolean
	Private ChgFlgLast9 As Boolean
	Private ChgFlg9 As Boolean


	Const TickDivider As Single = 50.0E-03

	''' <summary>
	''' Simulation time last passed to SMStep.
	''' </summary>
	Private CurrentTime As Time


	''' <summary>
	''' Pipe-terminated list of state ids entered or exited during the current pass. SenseTrigger
	''' refuses transitions out of any state listed here, and RunChangeEvents clears it before each
	''' pass.
	''' </summary>
	Private OperatedStates As String = ""

	''' <summary>
	''' Guards the one-time startup loop in SMQueueStep.
	''' </summary>
	Private SMStarted As Boolean

	''' <summary>
	''' Sender of the message most recently dispatched through
	''' F_Observe_Detection_ElementSMQueue.DispatchOne.
	''' </summary>
	Protected Sender As Object

	''' <summary>
	''' Message queue returned by GetQueue and drained on every SMQueueStep.
	''' </summary>
	Private TheQueue As New F_Observe_Detection_ElementSMQueue

	''' <summary>
	''' Nested TypeConverter that takes precedence over the imported alias inside this class. The
	''' attribute callbacks reach the base class conversion methods through it.
	''' </summary>
	Public Class TypeConverter
		Inherits SMSupport.TypeConverterBase
	End Class



	''' <summary>
	''' Device core that receives an EnterState call, with state id and name, whenever a state is
	''' entered.
	''' </summary>
	Private WithEvents SimCore As SySimFWK.OSimDeviceCore

	''' <summary>
	''' Enable input; every transition condition is ANDed with its latched value, so while it is
	''' False no flag can rise.
	''' </summary>
	Protected D118in_Con_Use_Detection_Element As OInputPort(Of Boolean)
	''' <summary>
	''' Status input; only the exact strings "Detection element occupied", "Detection element
	''' vacant" and "Detection element failed" produce a condition, and any other value leaves all
	''' conditions False.
	''' </summary>
	Protected D108in_Detection_Element_Status As OInputPort(Of String)

	''' <summary>
	''' Status output, written on entry to OCCUPIED, VACANT and TECHNICAL_FAILURE; entering WAITING
	''' leaves it untouched.
	''' </summary>
	Protected d7out_Detection_Element_Status As OOutputPort(Of String)


	''' <summary>
	''' Sets the model id, initialises the simulation primitives and registers this instance, with
	''' the three attribute callbacks, before the state is set under the semaphore.
	''' </summary>
	Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
		SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
		SimPrimitives.SimInitialize()


		' Starts with a fresh Time value; SMStep replaces it on every step.
		CurrentTime = New Time

		'Begin RtsNotifyClassInstance {Block} {F_Observe_Detection_Element}
		SimPrimitives.RtsNotifySynchronous(Me, SimPrimitives.NotifyEnum.RtsNotifyClassInstanceBegin, "36023efc-1adc-4ace-be9b-a9ff7db1be97", CType(0, Integer), SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)

		RtsBase.RtsCreateSemaphore(RtsBusy)
		RtsBase.RtsLock(RtsBusy)

		' The NotIn marker makes the first run of RtsRunToCompletion take the start transition
		' into WAITING.
		RtsCurrent_F_Observe_Detection_Element = RtsF_Observe_Detection_Element_States.RtsF_Observe_Detection_Element_States_NotIn_F_Observe_Detection_Element
		RtsBase.RtsUnlock(RtsBusy)
	End Sub

	''' <summary>
	''' Unregisters the instance that SMGInitialize registered.
	''' </summary>
	Public Sub SMGTerminate()
		SimPrimitives.RtsUnregister(Me)
	End Sub

	''' <summary>
	''' Records the state as operated, so it cannot be left again in the same pass. It then sends a
	''' begin notification, tells the device core and sets the current state. The output is written
	''' last, so it reflects the state just entered.
	''' </summary>
	Private Sub RtsEnter_OCCUPIED()
		If Not OperatedStates.Contains("b3268a4f-20f4-42f2-9aad-600df1511043" & "|") Then
			OperatedStates &= "b3268a4f-20f4-42f2-9aad-600df1511043" & "|"
		End If
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyBegin, "b3268a4f-20f4-42f2-9aad-600df1511043", 0, SimPrimitives.NullString)
		SimCore.EnterState("b3268a4f-20f4-42f2-9aad-600df1511043", "OCCUPIED")

		RtsCurrent_F_Observe_Detection_Element = RtsF_Observe_Detection_Element_States.RtsF_Observe_Detection_Element_States_OCCUPIED
		d7out_Detection_Element_Status.SetValue("Occupied")
	End Sub

	Private Sub RtsEnter_TECHNICAL_FAILURE()
		If Not OperatedStates.Contains("b33b9a41-448b-4bc5-9571-f9c86461ed56" & "|") Then
			OperatedStates &= "b33b9a41-448b-4bc5-9571-f9c86461ed56" & "|"
		End If
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyBegin, "b33b9a41-448b-4bc5-9571-f9c86461ed56", 0, SimPrimitives.NullString)
		SimCore.EnterState("b33b9a41-448b-4bc5-9571-f9c86461ed56", "TECHNICAL_FAILURE")

		RtsCurrent_F_Observe_Detection_Element = RtsF_Observe_Detection_Element_States.RtsF_Observe_Detection_Element_States_TECHNICAL_FAILURE
		d7out_Detection_Element_Status.SetValue("Failed")
	End Sub

	Private Sub RtsEnter_VACANT()
		If Not OperatedStates.Contains("7efa281d-90e4-453a-a9db-2ccb74b6a4b4" & "|") Then
			OperatedStates &= "7efa281d-90e4-453a-a9db-2ccb74b6a4b4" & "|"
		End If
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyBegin, "7efa281d-90e4-453a-a9db-2ccb74b6a4b4", 0, SimPrimitives.NullString)
		SimCore.EnterState("7efa281d-90e4-453a-a9db-2ccb74b6a4b4", "VACANT")

		RtsCurrent_F_Observe_Detection_Element = RtsF_Observe_Detection_Element_States.RtsF_Observe_Detection_Element_States_VACANT
		d7out_Detection_Element_Status.SetValue("Vacant")
	End Sub

	''' <summary>
	''' Same entry steps as the other states, except that no output value is written, so the port
	''' keeps whatever it held before.
	''' </summary>
	Private Sub RtsEnter_WAITING()
		If Not OperatedStates.Contains("3aa37b0b-9530-4911-b038-0e78cd6a9c11" & "|") Then
			OperatedStates &= "3aa37b0b-9530-4911-b038-0e78cd6a9c11" & "|"
		End If
		SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyBegin, "3aa37b0b-9530-4911-b038-0e78cd6a9c11", 0, SimPrimitives.NullString)
		SimCore.EnterState("3aa37b0b-9530-4911-b038-0e78cd6a9c11", "WAITING")

		RtsCurrent_F_Observe_Detection_Element = RtsF_Observe_Detection_Element_States.RtsF_Observe_Detection_Element_States_WAITING
	End Sub

	''' <summary>
	''' Sends the end notification only if OCCUPIED is actually current, so a call in any other
	''' state does nothing. RtsExitSSOf_OCCUPIED then marks the state as operated.
	''' </summary>
	Private Sub RtsExit_OCCUPIED()
		If RtsCurrent_F_Observe_Detection_Element = RtsF_Observe_Detection_Element_States.RtsF_Observe_Detection_Element_States_OCCUPIED Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyEnd, "b3268a4f-20f4-42f2-9aad-600df1511043", 0, SimPrimitives.NullString)
			RtsExitSSOf_OCCUPIED()
		End If
	End Sub

	Private Sub RtsExit_TECHNICAL_FAILURE()
		If RtsCurrent_F_Observe_Detection_Element = RtsF_Observe_Detection_Element_States.RtsF_Observe_Detection_Element_States_TECHNICAL_FAILURE Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyEnd, "b33b9a41-448b-4bc5-9571-f9c86461ed56", 0, SimPrimitives.NullString)
			RtsExitSSOf_TECHNICAL_FAILURE()
		End If
	End Sub

	Private Sub RtsExit_VACANT()
		If RtsCurrent_F_Observe_Detection_Element = RtsF_Observe_Detection_Element_States.RtsF_Observe_Detection_Element_States_VACANT Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyEnd, "7efa281d-90e4-453a-a9db-2ccb74b6a4b4", 0, SimPrimitives.NullString)
			RtsExitSSOf_VACANT()
		End If
	End Sub

	Private Sub RtsExit_WAITING()
		If RtsCurrent_F_Observe_Detection_Element = RtsF_Observe_Detection_Element_States.RtsF_Observe_Detection_Element_States_WAITING Then
			SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyEnd, "3aa37b0b-9530-4911-b038-0e78cd6a9c11", 0, SimPrimitives.NullString)
			RtsExitSSOf_WAITING()
		End If
	End Sub

	Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As F_Observe_Detection_Element)
	End Sub

	''' <summary>
	''' Answers attribute reads by name, converting the requested field to text through the
	''' TypeConverter. The returned code is the converter's result for field names and 0 for every
	''' other name.
	''' </summary>
	Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Observe_Detection_Element)
		Dim convRes As Integer = 0
		If (Name = "RtsCurrent_F_Observe_Detection_Element") Then
			convRes = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_F_Observe_Detection_Element, "RtsF_Observe_Detection_Element_States")
		End If
		If (Name = "RtsBusy") Then
			convRes = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
		End If
		If (Name = "RtsCurrent_F_Observe_Detection_Element") Then
			convRes = TypeConverter.ConvertToString(Value, pInstance.RtsCurrent_F_Observe_Detection_Element, "RtsF_Observe_Detection_Element_States")
		End If
		If (Name = "RtsBusy") Then
			convRes = TypeConverter.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
		End If
		' Pseudo-attributes such as "$ClassID" and "$Model" return fixed identifiers instead of
		' field values.
		If Name = "$ClassID" Then
			Value = "36023efc-1adc-4ace-be9b-a9ff7db1be97"
		End If
		If Name = "$Model" Then
			Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
		End If
		' Returns a pipe-separated list whose first element is a count, followed by the attribute
		' names, in the form "4|Name|Name|...".
		If Name = "$AttributeNames" Then
			Value = "4"
			Value = Value & "|" & "RtsCurrent_F_Observe_Detection_Element"
			Value = Value & "|" & "RtsBusy"
			Value = Value & "|" & "RtsCurrent_F_Observe_Detection_Element"
			Value = Value & "|" & "RtsBusy"
		End If
		RetValue = convRes
	End Sub

	''' <summary>
	''' Parses text into the current state or the semaphore. The state is assigned directly, so no
	''' enter or exit notification, device core call or output update takes place.
	''' </summary>
	Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Observe_Detection_Element)
		Dim convRes As Integer = 0
		If Name = "RtsCurrent_F_Observe_Detection_Element" Then
			convRes = TypeConverter.ConvertFromString(pInstance.RtsCurrent_F_Observe_Detection_Element, Value, "RtsF_Observe_Detection_Element_States", GetType(RtsF_Observe_Detection_Element_States))
		End If
		If Name = "RtsBusy" Then
			convRes = TypeConverter.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))
		End If
		RetValue = convRes
	End Sub

	''' <summary>
	''' Adds the state id to OperatedStates unless it is already there, so each id appears at most
	''' once per pass.
	''' </summary>
	Private Sub RtsExitSSOf_OCCUPIED()
		If Not OperatedStates.Contains("b3268a4f-20f4-42f2-9aad-600df1511043" & "|") Then
			OperatedStates &= "b3268a4f-20f4-42f2-9aad-600df1511043" & "|"
		End If
	End Sub

	Private Sub RtsExitSSOf_TECHNICAL_FAILURE()
		If Not OperatedStates.Contains("b33b9a41-448b-4bc5-9571-f9c86461ed56" & "|") Then
			OperatedStates &= "b33b9a41-448b-4bc5-9571-f9c86461ed56" & "|"
		End If
	End Sub

	Private Sub RtsExitSSOf_VACANT()
		If Not OperatedStates.Contains("7efa281d-90e4-453a-a9db-2ccb74b6a4b4" & "|") Then
			OperatedStates &= "7efa281d-90e4-453a-a9db-2ccb74b6a4b4" & "|"
		End If
	End Sub

	Private Sub RtsExitSSOf_WAITING()
		If Not OperatedStates.Contains("3aa37b0b-9530-4911-b038-0e78cd6a9c11" & "|") Then
			OperatedStates &= "3aa37b0b-9530-4911-b038-0e78cd6a9c11" & "|"
		End If
	End Sub

	''' <summary>
	''' Stores the new time and reports a fixed time-to-live of 10000 back to the caller.
	''' </summary>
	Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
		Dim MinTTL As Duration = 10000.0#

		CurrentTime = NewCurrentTime


		TTL = MinTTL
	End Sub

	''' <summary>
	''' One simulation step: a one-time start, then queued messages, then time, then input-driven
	''' transitions. RunChangeEvents runs last, so transitions see the time set by SMStep.
	''' </summary>
	Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
		' Runs RtsRunToCompletion until it reports no transition. From NotIn this takes two calls:
		' the first goes to WAITING and returns True, and the second finds no active trigger and
		' returns False.
		If Not SMStarted Then
			Dim wasExecuted As Boolean = True
			While wasExecuted = True
				RtsRunToCompletion(wasExecuted)
			End While
			SMStarted = True
		End If

		' GetQueue is overridable, so a subclass can supply the queue that is drained here.
		GetQueue().DispatchAllExisting(Me)

		SMStep(CurrentTime, TTL)
		RunChangeEvents()
	End Sub

	''' <summary>
	''' Computes the nine rising-edge flags from the latched inputs, then runs the state machine
	''' nine times with triggers active. Each run can take at most one transition, and
	''' OperatedStates stops a state from moving twice in one pass. The "last" values are saved
	''' after those runs, so an edge counts in exactly one call.
	''' </summary>
	Public Sub RunChangeEvents()
		Dim wasExecuted As Boolean = False
		' Conditions are shared between states: 1, 4 and 8 all test "vacant". Example: in VACANT
		' with the enable input True, a change from "vacant" to "occupied" raises flags 3, 5 and
		' 7, but only flag 5 is checked in VACANT.
		Dim in_Condition_6 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element failed") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
		ChgFlg6 = EvalTrigger(in_Condition_6, ChgFlgLast6)
		Dim in_Condition_1 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element vacant") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
		ChgFlg1 = EvalTrigger(in_Condition_1, ChgFlgLast1)
		Dim in_Condition_7 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element occupied") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
		ChgFlg7 = EvalTrigger(in_Condition_7, ChgFlgLast7)
		Dim in_Condition_2 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element failed") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
		ChgFlg2 = EvalTrigger(in_Condition_2, ChgFlgLast2)
		Dim in_Condition_5 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element occupied") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
		ChgFlg5 = EvalTrigger(in_Condition_5, ChgFlgLast5)
		Dim in_Condition_4 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element vacant") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
		ChgFlg4 = EvalTrigger(in_Condition_4, ChgFlgLast4)
		Dim in_Condition_3 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element occupied") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
		ChgFlg3 = EvalTrigger(in_Condition_3, ChgFlgLast3)
		Dim in_Condition_8 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element vacant") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
		ChgFlg8 = EvalTrigger(in_Condition_8, ChgFlgLast8)
		Dim in_Condition_9 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element failed") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
		ChgFlg9 = EvalTrigger(in_Condition_9, ChgFlgLast9)
		' Clearing the list allows every state to move once in this pass.
		OperatedStates = ""
		' Example: in VACANT with flag 5 raised, the first run moves to OCCUPIED and lists both
		' VACANT and OCCUPIED. The remaining eight runs then find OCCUPIED listed and take no
		' transition.
		RtsRunToCompletion(wasExecuted, True)
		RtsRunToCompletion(wasExecuted, True)
		RtsRunToCompletion(wasExecuted, True)
		RtsRunToCompletion(wasExecuted, True)
		RtsRunToCompletion(wasExecuted, True)
		RtsRunToCompletion(wasExecuted, True)
		RtsRunToCompletion(wasExecuted, True)
		RtsRunToCompletion(wasExecuted, True)
		RtsRunToCompletion(wasExecuted, True)
		' Saving the conditions here makes the next call raise a flag only if the condition has
		' gone from False to True again.
		ChgFlgLast6 = in_Condition_6
		ChgFlgLast1 = in_Condition_1
		ChgFlgLast7 = in_Condition_7
		ChgFlgLast2 = in_Condition_2
		ChgFlgLast5 = in_Condition_5
		ChgFlgLast4 = in_Condition_4
		ChgFlgLast3 = in_Condition_3
		ChgFlgLast8 = in_Condition_8
		ChgFlgLast9 = in_Condition_9
		' Repeats while either input port's Decrement returns True; DecrementInPorts calls
		' Decrement on both ports on every iteration.
		While DecrementInPorts()
			' Each condition is read twice, once with the ports masked (C values) and once
			' unmasked (L values), to compare the two readings.
			MaskInPorts(True)
			Dim in_Condition_C6 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element failed") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
			Dim in_Condition_C1 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element vacant") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
			Dim in_Condition_C7 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element occupied") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
			Dim in_Condition_C2 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element failed") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
			Dim in_Condition_C5 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element occupied") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
			Dim in_Condition_C4 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element vacant") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
			Dim in_Condition_C3 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element occupied") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
			Dim in_Condition_C8 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element vacant") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
			Dim in_Condition_C9 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element failed") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
			MaskInPorts(False)
			Dim in_Condition_L6 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element failed") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
			Dim in_Condition_L1 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element vacant") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
			Dim in_Condition_L7 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element occupied") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
			Dim in_Condition_L2 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element failed") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
			Dim in_Condition_L5 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element occupied") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
			Dim in_Condition_L4 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element vacant") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
			Dim in_Condition_L3 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element occupied") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
			Dim in_Condition_L8 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element vacant") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
			Dim in_Condition_L9 As Boolean = ((D108in_Detection_Element_Status.GetLatchedValue = "Detection element failed") And (D118in_Con_Use_Detection_Element.GetLatchedValue()))
			' The flags are copied before the checks below, because each check rewrites all nine
			' flags; later checks use these snapshots.
			Dim in_Condition_C6Chg As Boolean = ChgFlg6
			Dim in_Condition_C1Chg As Boolean = ChgFlg1
			Dim in_Condition_C7Chg As Boolean = ChgFlg7
			Dim in_Condition_C2Chg As Boolean = ChgFlg2
			Dim in_Condition_C5Chg As Boolean = ChgFlg5
			Dim in_Condition_C4Chg As Boolean = ChgFlg4
			Dim in_Condition_C3Chg As Boolean = ChgFlg3
			Dim in_Condition_C8Chg As Boolean = ChgFlg8
			Dim in_Condition_C9Chg As Boolean = ChgFlg9
			' Re-fires a transition whose flag was raised this call, when the unmasked reading
			' holds the condition and the masked reading does not. Only that one flag is set
			' before the run, so the machine can take only that transition.
			If (in_Condition_C6Chg And in_Condition_L6 And Not in_Condition_C6) Then
				ChgFlg6 = True
				ChgFlg1 = False
				ChgFlg7 = False
				ChgFlg2 = False
				ChgFlg5 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg8 = False
				ChgFlg9 = False
				' The list is cleared before each re-run, so even a state that already moved in
				' this call can move again.
				OperatedStates = ""
				RtsRunToCompletion(wasExecuted, True)
			End If
			If (in_Condition_C1Chg And in_Condition_L1 And Not in_Condition_C1) Then
				ChgFlg6 = False
				ChgFlg1 = True
				ChgFlg7 = False
				ChgFlg2 = False
				ChgFlg5 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg8 = False
				ChgFlg9 = False
				OperatedStates = ""
				RtsRunToCompletion(wasExecuted, True)
			End If
			If (in_Condition_C7Chg And in_Condition_L7 And Not in_Condition_C7) Then
				ChgFlg6 = False
				ChgFlg1 = False
				ChgFlg7 = True
				ChgFlg2 = False
				ChgFlg5 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg8 = False
				ChgFlg9 = False
				OperatedStates = ""
				RtsRunToCompletion(wasExecuted, True)
			End If
			If (in_Condition_C2Chg And in_Condition_L2 And Not in_Condition_C2) Then
				ChgFlg6 = False
				ChgFlg1 = False
				ChgFlg7 = False
				ChgFlg2 = True
				ChgFlg5 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg8 = False
				ChgFlg9 = False
				OperatedStates = ""
				RtsRunToCompletion(wasExecuted, True)
			End If
			If (in_Condition_C5Chg And in_Condition_L5 And Not in_Condition_C5) Then
				ChgFlg6 = False
				ChgFlg1 = False
				ChgFlg7 = False
				ChgFlg2 = False
				ChgFlg5 = True
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg8 = False
				ChgFlg9 = False
				OperatedStates = ""
				RtsRunToCompletion(wasExecuted, True)
			End If
			If (in_Condition_C4Chg And in_Condition_L4 And Not in_Condition_C4) Then
				ChgFlg6 = False
				ChgFlg1 = False
				ChgFlg7 = False
				ChgFlg2 = False
				ChgFlg5 = False
				ChgFlg4 = True
				ChgFlg3 = False
				ChgFlg8 = False
				ChgFlg9 = False
				OperatedStates = ""
				RtsRunToCompletion(wasExecuted, True)
			End If
			If (in_Condition_C3Chg And in_Condition_L3 And Not in_Condition_C3) Then
				ChgFlg6 = False
				ChgFlg1 = False
				ChgFlg7 = False
				ChgFlg2 = False
				ChgFlg5 = False
				ChgFlg4 = False
				ChgFlg3 = True
				ChgFlg8 = False
				ChgFlg9 = False
				OperatedStates = ""
				RtsRunToCompletion(wasExecuted, True)
			End If
			If (in_Condition_C8Chg And in_Condition_L8 And Not in_Condition_C8) Then
				ChgFlg6 = False
				ChgFlg1 = False
				ChgFlg7 = False
				ChgFlg2 = False
				ChgFlg5 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg8 = True
				ChgFlg9 = False
				OperatedStates = ""
				RtsRunToCompletion(wasExecuted, True)
			End If
			If (in_Condition_C9Chg And in_Condition_L9 And Not in_Condition_C9) Then
				ChgFlg6 = False
				ChgFlg1 = False
				ChgFlg7 = False
				ChgFlg2 = False
				ChgFlg5 = False
				ChgFlg4 = False
				ChgFlg3 = False
				ChgFlg8 = False
				ChgFlg9 = True
				OperatedStates = ""
				RtsRunToCompletion(wasExecuted, True)
			End If
		End While
		' Flags are left False on exit; the next call recomputes them from scratch.
		ChgFlg6 = False
		ChgFlg1 = False
		ChgFlg7 = False
		ChgFlg2 = False
		ChgFlg5 = False
		ChgFlg4 = False
		ChgFlg3 = False
		ChgFlg8 = False
		ChgFlg9 = False
	End Sub

	''' <summary>
	''' True only when triggers are active, the state given has not been entered or exited in this
	''' pass, and the flag is set. Example: with OperatedStates holding OCCUPIED's id, any flag
	''' checked in OCCUPIED returns False.
	''' </summary>
	Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
		Dim RetVal As Boolean = False
		If ChangeEventActive Then
			If Not OperatedStates.Contains(ThisState & "|") Then
				If ExprValue Then
					RetVal = True
				End If
			End If
		End If
		SenseTrigger = RetVal
	End Function

	''' <summary>
	''' Rising-edge test: (True, False) gives True, and every other combination gives False.
	''' </summary>
	Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
		Dim RetVal As Boolean = False
		If ExprValue And Not LastExprValue Then
			RetVal = True
		End If
		EvalTrigger = RetVal
	End Function

	''' <summary>
	''' Both ports are always decremented, because Or here does not short-circuit. The result is
	''' True if either port returned True.
	''' </summary>
	Public Function DecrementInPorts() As Boolean
		Dim Res As Boolean = False
		Res = Res Or D108in_Detection_Element_Status.Decrement
		Res = Res Or D118in_Con_Use_Detection_Element.Decrement
		DecrementInPorts = Res
	End Function

	''' <summary>
	''' Applies the same mask setting to both input ports.
	''' </summary>
	Public Sub MaskInPorts(ByVal What As Boolean)
		D108in_Detection_Element_Status.Mask(What)
		D118in_Con_Use_Detection_Element.Mask(What)
	End Sub

	Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
		Return TheQueue
	End Function

	'This class builds a state queue for the current object
	Protected Class F_Observe_Detection_ElementSMQueue
		Inherits SMQueue

		''' <summary>
		''' Casts the target to this class and stores the message's sender in its Sender field.
		''' </summary>
		Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMSupport.SMMessage)
			Dim Target_F_Observe_Detection_Element As F_Observe_Detection_Element
			Target_F_Observe_Detection_Element = CType(Target, F_Observe_Detection_Element)
			Target_F_Observe_Detection_Element.Sender = Msg.GetSender()

			Dim MsgId As Integer = Msg.GetId()
		End Sub
	End Class
End Class
End Namespace
