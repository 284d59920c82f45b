' Simulates a state machine that takes track-circuit occupancy reports from a message queue and
' republishes them as display strings, a boolean and a pulse on output ports. SMGInitialize must
' run first. It registers the runtime callbacks, creates the RtsBusy semaphore and puts the
' machine in the not-entered state. On its first call, SMQueueStep fires the initial transition
' into the single reporting state. After that, each call dispatches queued messages, advances time
' and runs the input-port change bookkeeping. Each incoming report goes through DispatchOne to
' RtsMsg_TVPS_Occupancy_Status, which holds RtsBusy while it maps the report onto the outputs.
Option Explicit On
Option Infer Off

Imports SMSupport.FTypes
Imports SMSupport.TypeConverterBase
Imports SMSupport.RtsBase
Imports SMSupport.SMMessages
Imports SimSupport.SimStringArrayImp
Imports SimSupport.SimPrimitives
Imports SySimFWK
Imports SMSupport
Imports SySimFWK.OOMExceptions
Imports SMSupport.Constants
Imports VBSimLibs
Imports System.ComponentModel
Imports System.Security.Permissions

Namespace Simulation_Package

''' <summary>
''' Implements SMQueued so the runtime can obtain this instance's queue through GetQueue and deliver
''' messages to DispatchOne.
''' </summary>
<ToolboxItem(False)> Public Class S_SCI_TDS_Receive_Track_Circuit
	Implements SMQueued

	''' <summary>
	''' Has two values: the one operating state, and a marker for "not yet entered" that
	''' RtsRunToCompletion treats as the cue for the initial transition.
	''' </summary>
	Public Enum RtsS_SCI_TDS_Receive_Track_Circuit_States
		RtsS_SCI_TDS_Receive_Track_Circuit_States_REPOPRTING_OCCUPANCY_STATUS
		RtsS_SCI_TDS_Receive_Track_Circuit_States_NotIn_S_SCI_TDS_Receive_Track_Circuit
	End Enum

	''' <summary>
	''' Routes queued messages by id to handler methods. Only id 31 is handled; any other id falls
	''' through the Select with no effect.
	''' </summary>
	Protected Class S_SCI_TDS_Receive_Track_CircuitSMQueue
		Inherits SMQueue

		Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
			Dim MyTarget As S_SCI_TDS_Receive_Track_Circuit = CType(Target, S_SCI_TDS_Receive_Track_Circuit)
			' Sender is overwritten by every dequeued message, including ones whose id is not
			' handled.
			MyTarget.Sender = Msg.GetSender
			Select Case Msg.GetId
				Case 31
					With CType(Msg, Msg_TVPS_Occupancy_Status)
						MyTarget.RtsMsg_TVPS_Occupancy_Status(.ReportedOccupancyStatus, .ReportedAbilityToBeForcedToClear, .ReportedPOM_Status, .FillingLevel, .ReportedDisturbanceStatus, .ReportedChangeTrigger)
					End With
			End Select
		End Sub

	End Class

	Public Class TypeConverter
		Inherits SMSupport.TypeConverterBase

	End Class

	''' <summary>
	''' SMGInitialize sets this to the not-entered value, and RtsEnter_REPOPRTING_OCCUPANCY_STATUS
	''' moves it to the reporting state.
	''' </summary>
	Private RtsCurrent_S_SCI_TDS_Receive_Track_Circuit As RtsS_SCI_TDS_Receive_Track_Circuit_States
	Private RtsBusy As RtsSemaphore
	Const TickDivider As Single = 0.05
	Private CurrentTime As Time
	''' <summary>
	''' Holds the ids of states operated in the current cycle, each followed by "|". RunChangeEvents
	''' clears it, entry and exit append to it, and SenseTrigger reads it.
	''' </summary>
	Private OperatedStates As String = ""
	''' <summary>
	''' Makes sure the initial run-to-completion in SMQueueStep happens only on the first call.
	''' </summary>
	Private SMStarted As Boolean
	Protected Sender As Object
	Private TheQueue As New S_SCI_TDS_Receive_Track_CircuitSMQueue()
	Private WithEvents SimCore As OSimDeviceCore
	''' <summary>
	''' The only input port. DecrementInPorts and MaskInPorts drive it during RunChangeEvents.
	''' </summary>
	Protected P51in As OInputPort(Of SCI_TDS_Track_Circuits)
	Protected d66out_Ability_To_Be_Forced_To_Clear As OOutputPort(Of System.Boolean)
	Protected d66out_TVPS_Occupancy_Status As OOutputPort(Of System.String)
	Protected d66out_POM_Status As OOutputPort(Of System.String)
	Protected d66out_Disturbance_Status As OOutputPort(Of System.String)
	''' <summary>
	''' Set to True by every report combination the handler accepts.
	''' </summary>
	Protected t66out_TVPS_Occupancy_Status As OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
	''' <summary>
	''' The only transition here is the initial one out of the not-entered state. RetValue is True
	''' when it fires, which tells the calling loop to try again. Traced: the first call enters
	''' REPOPRTING_OCCUPANCY_STATUS and returns True; the second call finds that state and returns
	''' False, which ends the loop. The ChangeEventsActive flag is accepted but not read.
	''' </summary>
	Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
		If RtsCurrent_S_SCI_TDS_Receive_Track_Circuit = RtsS_SCI_TDS_Receive_Track_Circuit_States.RtsS_SCI_TDS_Receive_Track_Circuit_States_NotIn_S_SCI_TDS_Receive_Track_Circuit Then
			RtsNotify(Me, NotifyEnum.Entered, "3154c672-fb93-4ba0-9c7a-99e480fd1fad", 0, NullString)
			RtsNotify(Me, NotifyEnum.Exited, "3154c672-fb93-4ba0-9c7a-99e480fd1fad", 0, NullString)
			RtsNotify(Me, NotifyEnum.Transition, "fc51af06-6f97-485f-99d3-7af27d0d1267", 0, NullString)
			RtsEnter_REPOPRTING_OCCUPANCY_STATUS()
			RetValue = True
			Exit Sub
		End If
		RetValue = False
	End Sub

	''' <summary>
	''' Must be called before any step. CurrentTime is reset, and the state is written under
	''' RtsBusy.
	''' </summary>
	Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
		SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
		SimInitialize()
		CurrentTime = Nothing
		' Registers this instance with the runtime, along with the three shared callbacks used for
		' event injection and by-name attribute access.
		RtsNotifySynchronous(Me, NotifyEnum.Null, "357f6fca-038b-4fa0-90a9-23a74112b3b4", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
		RtsCreateSemaphore(RtsBusy)
		RtsLock(RtsBusy)
		RtsCurrent_S_SCI_TDS_Receive_Track_Circuit = RtsS_SCI_TDS_Receive_Track_Circuit_States.RtsS_SCI_TDS_Receive_Track_Circuit_States_NotIn_S_SCI_TDS_Receive_Track_Circuit
		RtsUnlock(RtsBusy)
	End Sub

	''' <summary>
	''' Unregisters the instance that SMGInitialize registered.
	''' </summary>
	Public Sub SMGTerminate()
		RtsUnregister(Me)
	End Sub

	''' <summary>
	''' Records the state id in OperatedStates once, thanks to the Contains check. It then notifies
	''' the runtime and SimCore, and sets the current-state field last.
	''' </summary>
	Private Sub RtsEnter_REPOPRTING_OCCUPANCY_STATUS()
		If OperatedStates.Contains("d4b405c7-ee62-4777-a358-5f7f86f28b84|") = False Then
			OperatedStates += "d4b405c7-ee62-4777-a358-5f7f86f28b84|"
		End If
		RtsNotify(Me, NotifyEnum.Entered, "d4b405c7-ee62-4777-a358-5f7f86f28b84", 0, NullString)
		SimCore.EnterState("d4b405c7-ee62-4777-a358-5f7f86f28b84", "REPOPRTING_OCCUPANCY_STATUS")
		RtsCurrent_S_SCI_TDS_Receive_Track_Circuit = RtsS_SCI_TDS_Receive_Track_Circuit_States.RtsS_SCI_TDS_Receive_Track_Circuit_States_REPOPRTING_OCCUPANCY_STATUS
	End Sub

	''' <summary>
	''' Acts only when the machine is in the reporting state, and leaves the current-state field
	''' unchanged.
	''' </summary>
	Private Sub RtsExit_REPOPRTING_OCCUPANCY_STATUS()
		Select Case RtsCurrent_S_SCI_TDS_Receive_Track_Circuit
			Case RtsS_SCI_TDS_Receive_Track_Circuit_States.RtsS_SCI_TDS_Receive_Track_Circuit_States_REPOPRTING_OCCUPANCY_STATUS
				RtsNotify(Me, NotifyEnum.Exited, "d4b405c7-ee62-4777-a358-5f7f86f28b84", 0, NullString)
				RtsExitSSOf_REPOPRTING_OCCUPANCY_STATUS()
		End Select
	End Sub

	Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As S_SCI_TDS_Receive_Track_Circuit)
	End Sub

	''' <summary>
	''' Compares Name against each known attribute and returns the converter's status in RetValue.
	''' For the "$" names, Value is written directly and RetValue stays 0. An unknown name leaves
	''' Value untouched and returns 0. "$AttributeNames" yields a count followed by names, each
	''' prefixed with "|".
	''' </summary>
	Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As S_SCI_TDS_Receive_Track_Circuit)
		Dim ReturnValue As Integer = 0
		If Name = "RtsCurrent_S_SCI_TDS_Receive_Track_Circuit" Then
			ReturnValue = ConvertToString(Value, pInstance.RtsCurrent_S_SCI_TDS_Receive_Track_Circuit, "RtsS_SCI_TDS_Receive_Track_Circuit_States")
		End If
		If Name = "RtsBusy" Then
			ReturnValue = ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
		End If
		If Name = "RtsCurrent_S_SCI_TDS_Receive_Track_Circuit" Then
			ReturnValue = ConvertToString(Value, pInstance.RtsCurrent_S_SCI_TDS_Receive_Track_Circuit, "RtsS_SCI_TDS_Receive_Track_Circuit_States")
		End If
		If Name = "RtsBusy" Then
			ReturnValue = ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
		End If
		If Name = "$ClassID" Then
			Value = "357f6fca-038b-4fa0-90a9-23a74112b3b4"
		End If
		If Name = "$Model" Then
			Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
		End If
		If Name = "$AttributeNames" Then
			Value = "4"
			Value &= "|RtsCurrent_S_SCI_TDS_Receive_Track_Circuit"
			Value &= "|RtsBusy"
			Value &= "|RtsCurrent_S_SCI_TDS_Receive_Track_Circuit"
			Value &= "|RtsBusy"
		End If
		RetValue = ReturnValue
	End Sub

	''' <summary>
	''' Parses Value into the named field. An unknown name changes nothing and returns 0.
	''' </summary>
	Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As S_SCI_TDS_Receive_Track_Circuit)
		Dim ReturnValue As Integer = 0
		If Name = "RtsCurrent_S_SCI_TDS_Receive_Track_Circuit" Then
			ReturnValue = ConvertFromString(pInstance.RtsCurrent_S_SCI_TDS_Receive_Track_Circuit, Value, "RtsS_SCI_TDS_Receive_Track_Circuit_States", GetType(RtsS_SCI_TDS_Receive_Track_Circuit_States))
		End If
		If Name = "RtsBusy" Then
			ReturnValue = ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
		End If
		RetValue = ReturnValue
	End Sub

	''' <summary>
	''' Entry point for id 31. It holds RtsBusy for the whole step. RetVal is forced to True so the
	''' completion loop runs at least once, whether or not the report matched. Example: an unmatched
	''' report returns False from the inner handler, the loop then runs once, and it stops when
	''' RtsRunToCompletion returns False.
	''' </summary>
	Public Sub RtsMsg_TVPS_Occupancy_Status(ByVal ReportedOccupancyStatus As OccupancyStatus, ByVal ReportedAbilityToBeForcedToClear As AbilityToBeForcedToClear, ByVal ReportedPOM_Status As POM_Status, ByVal FillingLevel As Integer, ByVal ReportedDisturbanceStatus As DisturbanceStatus, ByVal ReportedChangeTrigger As ChangeTrigger)
		Dim RetVal As Boolean = False
		RtsLock(RtsBusy)
		RtsMsg_TVPS_Occupancy_Status_In_S_SCI_TDS_Receive_Track_Circuit(RetVal, ReportedOccupancyStatus, ReportedAbilityToBeForcedToClear, ReportedPOM_Status, FillingLevel, ReportedDisturbanceStatus, ReportedChangeTrigger)
		RetVal = True
		While RetVal
			RtsRunToCompletion(RetVal)
		End While
		RtsUnlock(RtsBusy)
	End Sub

	''' <summary>
	''' Accepts reports only while in the reporting state. The nine branches cover every pairing of
	''' Disturbed, Occupied or Vacant with NotApplicable, NOK or OK. Each branch is a
	''' self-transition that calls neither Exit nor Enter. It writes the four outputs and pulses the
	''' pulsed port. FillingLevel and the reported ability, disturbance and change trigger are not
	''' consulted. Any other pairing, or any other state, leaves the outputs alone and returns
	''' False.
	''' </summary>
	Private Sub RtsMsg_TVPS_Occupancy_Status_In_S_SCI_TDS_Receive_Track_Circuit(ByRef RetValue As Boolean, ByVal ReportedOccupancyStatus As OccupancyStatus, ByVal ReportedAbilityToBeForcedToClear As AbilityToBeForcedToClear, ByVal ReportedPOM_Status As POM_Status, ByVal FillingLevel As Integer, ByVal ReportedDisturbanceStatus As DisturbanceStatus, ByVal ReportedChangeTrigger As ChangeTrigger)
		Select Case RtsCurrent_S_SCI_TDS_Receive_Track_Circuit
			Case RtsS_SCI_TDS_Receive_Track_Circuit_States.RtsS_SCI_TDS_Receive_Track_Circuit_States_REPOPRTING_OCCUPANCY_STATUS
				' Every branch writes False for ability-to-be-forced-to-clear, and writes
				' "Technical" for disturbance only when the status is Disturbed.
				If ReportedOccupancyStatus = OccupancyStatus.Disturbed And ReportedPOM_Status = POM_Status.NotApplicable Then
					RtsNotify(Me, NotifyEnum.Transition, "61c4872c-0266-449b-be73-0ae6efc3449f", 0, NullString)
					d66out_Ability_To_Be_Forced_To_Clear.SetValue(False)
					d66out_TVPS_Occupancy_Status.SetValue("TVPS is in state disturbed")
					d66out_POM_Status.SetValue("Not Applicable")
					d66out_Disturbance_Status.SetValue("Technical")
					t66out_TVPS_Occupancy_Status.SetValue(True)
					RetValue = True
					Exit Sub
				ElseIf ReportedOccupancyStatus = OccupancyStatus.Occupied And ReportedPOM_Status = POM_Status.NotApplicable Then
					RtsNotify(Me, NotifyEnum.Transition, "72d2e125-f535-4f08-9794-ac5d75f2e334", 0, NullString)
					d66out_Ability_To_Be_Forced_To_Clear.SetValue(False)
					d66out_TVPS_Occupancy_Status.SetValue("TVPS is in state occupied")
					d66out_POM_Status.SetValue("Not Applicable")
					d66out_Disturbance_Status.SetValue("Not Applicable")
					t66out_TVPS_Occupancy_Status.SetValue(True)
					RetValue = True
					Exit Sub
				ElseIf ReportedOccupancyStatus = OccupancyStatus.Vacant And ReportedPOM_Status = POM_Status.NotApplicable Then
					RtsNotify(Me, NotifyEnum.Transition, "d5488f25-ef60-49c1-9da6-6167b71d21e5", 0, NullString)
					d66out_Ability_To_Be_Forced_To_Clear.SetValue(False)
					d66out_TVPS_Occupancy_Status.SetValue("TVPS is in state vacant")
					d66out_POM_Status.SetValue("Not Applicable")
					d66out_Disturbance_Status.SetValue("Not Applicable")
					t66out_TVPS_Occupancy_Status.SetValue(True)
					RetValue = True
					Exit Sub
				ElseIf ReportedOccupancyStatus = OccupancyStatus.Disturbed And ReportedPOM_Status = POM_Status.NOK Then
					RtsNotify(Me, NotifyEnum.Transition, "e7d74e22-28fb-49c0-8586-5cd0608187f8", 0, NullString)
					d66out_Ability_To_Be_Forced_To_Clear.SetValue(False)
					d66out_TVPS_Occupancy_Status.SetValue("TVPS is in state disturbed")
					d66out_POM_Status.SetValue("NOK")
					d66out_Disturbance_Status.SetValue("Technical")
					t66out_TVPS_Occupancy_Status.SetValue(True)
					RetValue = True
					Exit Sub
				ElseIf ReportedOccupancyStatus = OccupancyStatus.Disturbed And ReportedPOM_Status = POM_Status.OK Then
					RtsNotify(Me, NotifyEnum.Transition, "009e6e53-5e7b-4cb4-ab7b-9598b73e79ec", 0, NullString)
					d66out_Ability_To_Be_Forced_To_Clear.SetValue(False)
					d66out_TVPS_Occupancy_Status.SetValue("TVPS is in state disturbed")
					d66out_POM_Status.SetValue("OK")
					d66out_Disturbance_Status.SetValue("Technical")
					t66out_TVPS_Occupancy_Status.SetValue(True)
					RetValue = True
					Exit Sub
				ElseIf ReportedOccupancyStatus = OccupancyStatus.Occupied And ReportedPOM_Status = POM_Status.NOK Then
					RtsNotify(Me, NotifyEnum.Transition, "0be2b31f-4ad5-4ffc-9709-94b653648940", 0, NullString)
					d66out_Ability_To_Be_Forced_To_Clear.SetValue(False)
					d66out_TVPS_Occupancy_Status.SetValue("TVPS is in state occupied")
					d66out_POM_Status.SetValue("NOK")
					d66out_Disturbance_Status.SetValue("Not Applicable")
					t66out_TVPS_Occupancy_Status.SetValue(True)
					RetValue = True
					Exit Sub
				ElseIf ReportedOccupancyStatus = OccupancyStatus.Occupied And ReportedPOM_Status = POM_Status.OK Then
					RtsNotify(Me, NotifyEnum.Transition, "9f2ef181-c27b-4a8e-8b74-cdcd3950256f", 0, NullString)
					d66out_Ability_To_Be_Forced_To_Clear.SetValue(False)
					d66out_TVPS_Occupancy_Status.SetValue("TVPS is in state occupied")
					d66out_POM_Status.SetValue("OK")
					d66out_Disturbance_Status.SetValue("Not Applicable")
					t66out_TVPS_Occupancy_Status.SetValue(True)
					RetValue = True
					Exit Sub
				ElseIf ReportedOccupancyStatus = OccupancyStatus.Vacant And ReportedPOM_Status = POM_Status.NOK Then
					RtsNotify(Me, NotifyEnum.Transition, "a89bc8f5-a562-46f5-beac-37e538007aa7", 0, NullString)
					d66out_Ability_To_Be_Forced_To_Clear.SetValue(False)
					d66out_TVPS_Occupancy_Status.SetValue("TVPS is in state vacant")
					d66out_POM_Status.SetValue("NOK")
					d66out_Disturbance_Status.SetValue("Not Applicable")
					t66out_TVPS_Occupancy_Status.SetValue(True)
					RetValue = True
					Exit Sub
				ElseIf ReportedOccupancyStatus = OccupancyStatus.Vacant And ReportedPOM_Status = POM_Status.OK Then
					RtsNotify(Me, NotifyEnum.Transition, "a6335902-2cdc-408e-9c1a-49fbc4e1e8e0", 0, NullString)
					d66out_Ability_To_Be_Forced_To_Clear.SetValue(False)
					d66out_TVPS_Occupancy_Status.SetValue("TVPS is in state vacant")
					d66out_POM_Status.SetValue("OK")
					d66out_Disturbance_Status.SetValue("Not Applicable")
					t66out_TVPS_Occupancy_Status.SetValue(True)
					RetValue = True
					Exit Sub
				End If
		End Select
		RetValue = False
	End Sub

	''' <summary>
	''' Records the state id in OperatedStates, the same way entry does.
	''' </summary>
	Private Sub RtsExitSSOf_REPOPRTING_OCCUPANCY_STATUS()
		If OperatedStates.Contains("d4b405c7-ee62-4777-a358-5f7f86f28b84|") = False Then
			OperatedStates += "d4b405c7-ee62-4777-a358-5f7f86f28b84|"
		End If
	End Sub

	''' <summary>
	''' Stores the new time and always requests a fixed TTL of 10000.
	''' </summary>
	Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
		TTL = 10000
		CurrentTime = NewCurrentTime
	End Sub

	''' <summary>
	''' The order matters. The initial transition runs first, so the reporting state exists before
	''' any queued message reaches the inner handler. The time update and change events then follow
	''' the dispatched messages.
	''' </summary>
	Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
		If SMStarted = False Then
			Dim Retvalue As Boolean = True
			While Retvalue
				RtsRunToCompletion(Retvalue)
			End While
			SMStarted = True
		End If
		' Hands the queued messages to DispatchOne for this instance.
		GetQueue.DispatchAllExisting(Me)
		SMStep(CurrentTime, TTL)
		RunChangeEvents()
	End Sub

	''' <summary>
	''' Clears OperatedStates to start a new cycle and runs one completion pass with change events
	''' flagged. It then masks and unmasks the input port for as long as DecrementInPorts reports
	''' True.
	''' </summary>
	Public Sub RunChangeEvents()
		Dim RetVal As Boolean = False
		OperatedStates = ""
		RtsRunToCompletion(RetVal, True)
		While DecrementInPorts()
			MaskInPorts(True)
			MaskInPorts(False)
		End While
	End Sub

	''' <summary>
	''' Returns True only if change events are active, ThisState is not yet in OperatedStates, and
	''' ExprValue is True. Example: once the reporting state has been entered this cycle,
	''' SenseTrigger(True, True, its id) returns False.
	''' </summary>
	Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
		Dim RetVal As Boolean = False
		If ChangeEventActive = True AndAlso OperatedStates.Contains(ThisState & "|") = False Then
			If ExprValue = True Then
				RetVal = True
			End If
		End If
		Return RetVal
	End Function

	''' <summary>
	''' Detects a rising edge. (True, False) returns True; (True, True) and (False, False) return
	''' False.
	''' </summary>
	Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
		Dim RetVal As Boolean = False
		If ExprValue And Not LastExprValue Then
			RetVal = True
		End If
		Return RetVal
	End Function

	''' <summary>
	''' ORs the Decrement result of each input port. With only P51in, the result equals its
	''' Decrement.
	''' </summary>
	Public Function DecrementInPorts() As Boolean
		Dim RetVal As Boolean = False
		RetVal = RetVal Or P51in.Decrement
		Return RetVal
	End Function

	''' <summary>
	''' Passes the mask flag through to the single input port.
	''' </summary>
	Public Sub MaskInPorts(ByVal What As Boolean)
		P51in.Mask(What)
	End Sub

	''' <summary>
	''' Returns the instance's own queue, which is what DispatchAllExisting reads from in
	''' SMQueueStep.
	''' </summary>
	Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
		Return TheQueue
	End Function

End Class
End Namespace
