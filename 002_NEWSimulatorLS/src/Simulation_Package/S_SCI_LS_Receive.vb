' Receives light-signal reports as queued messages and republishes them on output ports through a
' single-state machine. SMGInitialize must run first: it registers the attribute callbacks,
' creates RtsBusy and sets the state to NotIn. The first SMQueueStep runs completion, which enters
' RECEIVING_LIGHT_SIGNAL_REPORTS. Each later step dispatches queued messages through DispatchOne
' to the RtsMsg_ handlers, which write the aspect, dark-flag and luminosity ports while holding
' RtsBusy. OperatedStates lists the state ids entered since the last RunChangeEvents.
Imports SMSupport
Imports SMSupport.RtsBase
Imports SimSupport
Imports SimSupport.SimPrimitives
Namespace Simulation_Package
<System.ComponentModel.ToolboxItem(False)> _
Public Class S_SCI_LS_Receive
	Implements SMQueued
		
		''' <summary>
		''' Enum fields start at zero, so before SMGInitialize this holds the first member,
		''' RECEIVING_LIGHT_SIGNAL_REPORTS. SMGInitialize resets it to NotIn.
		''' </summary>
		Dim RtsCurrent_S_SCI_LS_Receive As RtsS_SCI_LS_Receive_States
		''' <summary>
		''' Held by SMGInitialize and by each RtsMsg_ handler, so one state change and its port
		''' writes finish before another begins.
		''' </summary>
		Dim RtsBusy As Global.SMSupport.RtsSemaphore
		Const TickDivider As Single = 0.05
		Dim CurrentTime As Global.SMSupport.Time
		''' <summary>
		''' Each entered state id is followed by "|", so a Contains check on id plus "|" matches a
		''' whole id. The list is emptied at the start of every RunChangeEvents.
		''' </summary>
		Dim OperatedStates As String = ""
		''' <summary>
		''' Stays False until the first SMQueueStep has run start-up completion.
		''' </summary>
		Dim SMStarted As Boolean
	
		''' <summary>
		''' Holds the sender of the message being dispatched, set by DispatchOne before the handler
		''' runs.
		''' </summary>
		Protected Sender As Object
	
		Protected Class S_SCI_LS_ReceiveSMQueue
		Inherits SMQueue
	
			''' <summary>
			''' Sender is stored before the handler runs so the handler can see who sent the
			''' message. Messages other than Msg_Indicated_Signal_Aspect and Msg_Set_Luminosity are dropped without effect.
			''' </summary>
			Public Overrides Sub DispatchOne(Target As SMQueued, Msg As SMMessage)
				Dim TMsg As Msg_Indicated_Signal_Aspect
				
				Dim PMsg As Msg_Set_Luminosity
				
			
				' CType throws InvalidCastException if Target is not this class.
				Dim ThisT As S_SCI_LS_Receive = CType(Target, S_SCI_LS_Receive)
				ThisT.Sender = Msg.GetSender()
			
				' Only the Id picks a branch, so the casts below depend on each message type here
				' having its own Id.
				Select Case Msg.GetId()
					Case Msg_Indicated_Signal_Aspect.Id
						TMsg = CType(Msg, Msg_Indicated_Signal_Aspect)
						ThisT.RtsMsg_Indicated_Signal_Aspect(TMsg.ReportedSignalAspectState,TMsg.ReportedDarkState)
					Case Msg_Set_Luminosity.Id
						PMsg = CType(Msg, Msg_Set_Luminosity)
						ThisT.RtsMsg_Set_Luminosity(PMsg.ReportedLuminosityState)
				End Select
			End Sub
	
		End Class
	
		''' <summary>
		''' Each instance owns a queue. GetQueue exposes it, and SMQueueStep drains it through
		''' DispatchOne.
		''' </summary>
		Shadows TheQueue As Global.Simulation_Package.S_SCI_LS_Receive.S_SCI_LS_ReceiveSMQueue = New Global.Simulation_Package.S_SCI_LS_Receive.S_SCI_LS_ReceiveSMQueue()
	
		Private WithEvents SimCore As Global.SySimFWK.OSimDeviceCore
	
		Public Class TypeConverter
		Inherits TypeConverterBase
		End Class
	
		''' <summary>
		''' The only transition leaves NotIn. It reports the initial pseudo-state's entry and exit
		''' plus the transition, enters RECEIVING_LIGHT_SIGNAL_REPORTS and returns True. In any
		''' other state it returns False, so a caller looping while True makes at most two passes:
		''' True, then False.
		''' </summary>
		Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ChangeEventsActive As Boolean = False)
			Dim RtsCanContinue As String
			
			If RtsCurrent_S_SCI_LS_Receive = RtsS_SCI_LS_Receive_States.RtsS_SCI_LS_Receive_States_NotIn_S_SCI_LS_Receive Then
				RtsCanContinue = "a51ec7ee-e662-4798-aa4b-68f54ac70ede"
				RtsNotify(Me, SimPrimitives.NotifyEnum.RtsEnterState, "a51ec7ee-e662-4798-aa4b-68f54ac70ede", 0, NullString)
				RtsNotify(Me, SimPrimitives.NotifyEnum.RtsExitState, "a51ec7ee-e662-4798-aa4b-68f54ac70ede", 0, NullString)
				RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransition, "fdc86cb9-9171-4194-b894-0c25605aa782", 0, NullString)
				RtsEnter_RECEIVING_LIGHT_SIGNAL_REPORTS()
	
				RetValue = True
				Return
			End If
			RetValue = False
		End Sub
		Public Sub SMGInitialize(Optional SingleStep As Boolean = False)
		
			' RtsGetAttributeValue returns this model id for $Model.
			SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
			SimInitialize()
			CurrentTime = New Global.SMSupport.Time()
			' Registers the three shared callbacks. The class id given here is the one returned
			' for $ClassID.
			RtsNotifySynchronous(Me, SimPrimitives.NotifyEnum.RtsCreateObject, "10820377-477e-4b34-95a5-6058260d03ee", 0, NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
			' RtsLock needs the semaphore to exist, and every RtsMsg_ handler locks it, so no
			' handler may run before this call.
			RtsCreateSemaphore(RtsBusy)
			RtsLock(RtsBusy)
			' The machine starts in NotIn so that the first completion pass performs the initial
			' transition.
			RtsCurrent_S_SCI_LS_Receive = RtsS_SCI_LS_Receive_States.RtsS_SCI_LS_Receive_States_NotIn_S_SCI_LS_Receive
			RtsUnlock(RtsBusy)
		End Sub
	
		Public Sub SMGTerminate()
			RtsUnregister(Me)
		End Sub
	
		
		''' <summary>
		''' Records the id at most once, reports entry, tells SimCore, and sets the current state
		''' last.
		''' </summary>
		Private Sub RtsEnter_RECEIVING_LIGHT_SIGNAL_REPORTS()
			If Not OperatedStates.Contains("c271f2cf-c320-4f70-ad22-3311c64636d4|") Then
				OperatedStates &= "c271f2cf-c320-4f70-ad22-3311c64636d4|"
			End If
			RtsNotify(Me, SimPrimitives.NotifyEnum.RtsEnterState, "c271f2cf-c320-4f70-ad22-3311c64636d4", 0, NullString)
			SimCore.EnterState("c271f2cf-c320-4f70-ad22-3311c64636d4", "RECEIVING_LIGHT_SIGNAL_REPORTS")
				
			RtsCurrent_S_SCI_LS_Receive = RtsS_SCI_LS_Receive_States.RtsS_SCI_LS_Receive_States_RECEIVING_LIGHT_SIGNAL_REPORTS
		End Sub
		
		Private Sub RtsExit_RECEIVING_LIGHT_SIGNAL_REPORTS()
			' Guarded on the current state, so it reports no exit unless
			' RECEIVING_LIGHT_SIGNAL_REPORTS is active.
			If RtsCurrent_S_SCI_LS_Receive = RtsS_SCI_LS_Receive_States.RtsS_SCI_LS_Receive_States_RECEIVING_LIGHT_SIGNAL_REPORTS Then
				RtsNotify(Me, SimPrimitives.NotifyEnum.RtsExitState, "c271f2cf-c320-4f70-ad22-3311c64636d4", 0, NullString)
				Call RtsExitSSOf_RECEIVING_LIGHT_SIGNAL_REPORTS()
			End If
		End Sub
		
		Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As Global.SimSupport.SimStringArray, ByRef pInstance As S_SCI_LS_Receive)
			
			
			'Backward compatibility: RtsInjectEvent is No More supported
			Return
			
		End Sub
	
		''' <summary>
		''' For an unknown name, Value is left as passed and 0 is returned. Named fields return the
		''' converter's result code.
		''' </summary>
		Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, buflen As Integer, ByRef pInstance As S_SCI_LS_Receive)
			Dim rc As Integer = 0
			
			
				If Name = "RtsCurrent_S_SCI_LS_Receive" Then
					rc = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_LS_Receive, "RtsS_SCI_LS_Receive_States")
				End If
				If Name = "RtsBusy" Then
					rc = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
				End If
				If Name = "RtsCurrent_S_SCI_LS_Receive" Then
					rc = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_S_SCI_LS_Receive, "RtsS_SCI_LS_Receive_States")
				End If
				If Name = "RtsBusy" Then
					rc = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
				End If
		
			
			If Name = "$ClassID" Then
				Value = "10820377-477e-4b34-95a5-6058260d03ee"
			End if
			If Name = "$Model" Then
				 Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
			End if
			' The list starts with the name count, and each name follows a "|".
			If Name = "$AttributeNames" Then
					Value = "4"
					Value &= "|RtsCurrent_S_SCI_LS_Receive"
					Value &= "|RtsBusy"
					Value &= "|RtsCurrent_S_SCI_LS_Receive"
					Value &= "|RtsBusy"
			End If
			RetValue = rc
		End Sub
	
		''' <summary>
		''' Converts Value into the named field through the ByRef argument. Any other name changes
		''' nothing and returns 0.
		''' </summary>
		Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As S_SCI_LS_Receive)
			Dim rc As Integer = 0
			
			
				If Name = "RtsCurrent_S_SCI_LS_Receive" Then
					rc = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_S_SCI_LS_Receive, Value, "RtsS_SCI_LS_Receive_States", GetType(RtsS_SCI_LS_Receive_States))
				End If
				If Name = "RtsBusy" Then
					rc = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
				End If
		
			
			RetValue = rc
		End Sub
		
		''' <summary>
		''' Runs the state-specific branch, then completion passes until none applies, all under
		''' RtsBusy. If the state is still NotIn, the branch writes no port and the loop then enters
		''' RECEIVING_LIGHT_SIGNAL_REPORTS, so that report is not published.
		''' </summary>
		Public Sub RtsMsg_Indicated_Signal_Aspect( ByVal ReportedSignalAspectState As SignalAspectState , ByVal ReportedDarkState As Boolean)
			Dim RetMsg As Boolean = false
			RtsLock(RtsBusy)
			RtsMsg_Indicated_Signal_Aspect_In_S_SCI_LS_Receive(RetMsg, ReportedSignalAspectState , ReportedDarkState)
			' Set True whatever the branch returned, so the completion loop runs at least once.
			RetMsg = True
			While RetMsg 
				RtsRunToCompletion(RetMsg)
			End While
			RtsUnlock(RtsBusy)
		End Sub
		
		''' <summary>
		''' Uses the same lock-then-complete pattern as RtsMsg_Indicated_Signal_Aspect.
		''' </summary>
		Public Sub RtsMsg_Set_Luminosity( ByVal ReportedLuminosityState As LuminosityState)
			Dim RetMsg As Boolean = false
			RtsLock(RtsBusy)
			RtsMsg_Set_Luminosity_In_S_SCI_LS_Receive(RetMsg, ReportedLuminosityState)
			RetMsg = True
			While RetMsg 
				RtsRunToCompletion(RetMsg)
			End While
			RtsUnlock(RtsBusy)
		End Sub
		
		''' <summary>
		''' Acts only in RECEIVING_LIGHT_SIGNAL_REPORTS. The first matching aspect-and-dark pair
		''' writes the aspect text and the dark flag. For example, Signal_Aspect_2 with dark True
		''' writes "Signal Aspect 2" and True, then returns True. An aspect not listed, or any other
		''' state, returns False and writes nothing.
		''' </summary>
		Private Sub RtsMsg_Indicated_Signal_Aspect_In_S_SCI_LS_Receive(ByRef RetValue As Boolean, ByVal ReportedSignalAspectState As SignalAspectState , ByVal ReportedDarkState As Boolean)
			If RtsCurrent_S_SCI_LS_Receive = RtsS_SCI_LS_Receive_States.RtsS_SCI_LS_Receive_States_RECEIVING_LIGHT_SIGNAL_REPORTS Then
		
				' This branch ignores the dark flag, so d27out_Intentionally_Dark keeps its
				' previous value.
				If ReportedSignalAspectState = SignalAspectState.No_Signal_Aspect Then
		
					RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransition, "2d49c2d2-7bed-4143-819b-85d028975156", 0, NullString)
					d26out_Signal_Aspect.SetValue("No Signal Aspect")
					
					RetValue = True			
					Return
				Else If ReportedSignalAspectState = SignalAspectState.Most_Restrict_Aspect And ReportedDarkState Then
		
					RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransition, "e824ac43-ec07-45ec-80ac-dd7f72a27246", 0, NullString)
					d26out_Signal_Aspect.SetValue("Most Restrict Aspect")
					d27out_Intentionally_Dark.SetValue(True)
					
					RetValue = True			
					Return
				Else If ReportedSignalAspectState = SignalAspectState.Most_Restrict_Aspect And Not ReportedDarkState Then
		
					RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransition, "28658cde-0d35-410c-b31d-945bc1806e19", 0, NullString)
					d26out_Signal_Aspect.SetValue("Most Restrict Aspect")
					d27out_Intentionally_Dark.SetValue(False)
					
					RetValue = True			
					Return
				Else If ReportedSignalAspectState = SignalAspectState.Signal_Aspect_2 And ReportedDarkState Then
		
					RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransition, "d41cb8ef-b4a2-4dd7-afb0-4f452ab95208", 0, NullString)
					d26out_Signal_Aspect.SetValue("Signal Aspect 2")
					d27out_Intentionally_Dark.SetValue(True)
					
					RetValue = True			
					Return
				Else If ReportedSignalAspectState = SignalAspectState.Signal_Aspect_2 And Not ReportedDarkState Then
		
					RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransition, "6facdcce-dd4a-4ad3-9706-ea2f65959a95", 0, NullString)
					d26out_Signal_Aspect.SetValue("Signal Aspect 2")
					d27out_Intentionally_Dark.SetValue(False)
					
					RetValue = True			
					Return
				Else If ReportedSignalAspectState = SignalAspectState.Signal_Aspect_1 And ReportedDarkState Then
		
					RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransition, "b59d9f30-2863-439f-97dc-3ea814e3690d", 0, NullString)
					d26out_Signal_Aspect.SetValue("Signal Aspect 1")
					d27out_Intentionally_Dark.SetValue(True)
					
					RetValue = True			
					Return
				Else If ReportedSignalAspectState = SignalAspectState.Signal_Aspect_1 And Not ReportedDarkState Then
		
					RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransition, "cedf78a1-c900-4b19-9228-5becadf8a307", 0, NullString)
					d26out_Signal_Aspect.SetValue("Signal Aspect 1")
					d27out_Intentionally_Dark.SetValue(False)
					
					RetValue = True			
					Return
				End If
				
			End If
			RetValue = False
		End Sub
		
		''' <summary>
		''' In RECEIVING_LIGHT_SIGNAL_REPORTS, Day or Night is written as "Day" or "Night" and True
		''' is returned. Any other value or state returns False.
		''' </summary>
		Private Sub RtsMsg_Set_Luminosity_In_S_SCI_LS_Receive(ByRef RetValue As Boolean, ByVal ReportedLuminosityState As LuminosityState)
			If RtsCurrent_S_SCI_LS_Receive = RtsS_SCI_LS_Receive_States.RtsS_SCI_LS_Receive_States_RECEIVING_LIGHT_SIGNAL_REPORTS Then
		
				If ReportedLuminosityState = LuminosityState.Day  then
		
					RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransition, "bedf5645-9517-468e-936b-e119c03f335e", 0, NullString)
					d28out_Luminosity.SetValue("Day")
					
					RetValue = True			
					Return
				Else If ReportedLuminosityState = LuminosityState.Night  then
		
					RtsNotify(Me, SimPrimitives.NotifyEnum.RtsTransition, "7f7a13f2-959d-4d8d-97c3-fe052fe6cdea", 0, NullString)
					d28out_Luminosity.SetValue("Night")
					
					RetValue = True			
					Return
				End If
				
			End If
			RetValue = False
		End Sub
		
		''' <summary>
		''' Records the id just as entry does, so an exit also counts as operated for SenseTrigger
		''' in this cycle.
		''' </summary>
		Private Sub RtsExitSSOf_RECEIVING_LIGHT_SIGNAL_REPORTS()
			
			If not OperatedStates.Contains("c271f2cf-c320-4f70-ad22-3311c64636d4|") Then
				OperatedStates &= "c271f2cf-c320-4f70-ad22-3311c64636d4|"
			End If
			
		End Sub
	
		Public Enum RtsS_SCI_LS_Receive_States
			RtsS_SCI_LS_Receive_States_RECEIVING_LIGHT_SIGNAL_REPORTS
			RtsS_SCI_LS_Receive_States_NotIn_S_SCI_LS_Receive
		End Enum
	
		''' <summary>
		''' Stores the new time and reports a TTL of 10000 whatever the input.
		''' </summary>
		Public Sub SMStep(NewCurrentTime As Time, ByRef TTL As Duration)
			Dim S As Duration = 10000
			CurrentTime = NewCurrentTime
		
			TTL = S
			
		End Sub
	
		''' <summary>
		''' Start-up completion runs once, before any dispatch, so queued messages find
		''' RECEIVING_LIGHT_SIGNAL_REPORTS. After that come dispatch, time advance and change
		''' events, in that order. The CurrentTime parameter hides the field, and SMStep stores it.
		''' </summary>
		Public Sub SMQueueStep(CurrentTime As Time, ByRef TTL As Duration)
		
			If Not SMStarted Then
				Dim RetVal As Boolean = True
				
				While RetVal
					RtsRunToCompletion(RetVal)
				End While
				
				SMStarted = True
			End If
			
			GetQueue().DispatchAllExisting(Me)
			SMStep(CurrentTime, TTL)	
			RunChangeEvents()
		End Sub
		
		''' <summary>
		''' Clears OperatedStates so trigger checks see only this cycle and runs one completion
		''' pass. It then repeats while any input port's Decrement returns True, masking and
		''' unmasking both ports each round.
		''' </summary>
		Public Sub RunChangeEvents()
			Dim RetVal As Boolean = False
			OperatedStates = ""
			
			RtsRunToCompletion(RetVal, True) 'Peek model CE
			
			While DecrementInPorts()
				MaskInPorts(True)
				
				MaskInPorts(False)
			End While
		End Sub
		
		''' <summary>
		''' Returns True only when change events are active, ThisState has not been operated this
		''' cycle, and the expression holds. For example, (True, True, unrecorded id) gives True,
		''' but after that state is entered the same call gives False.
		''' </summary>
		Private Function SenseTrigger(ExprValue As Boolean, ChangeEventActive As Boolean, ThisState As String) As Boolean
			Dim RetVal As Boolean = False
			
			If ChangeEventActive Then
				If Not OperatedStates.Contains(ThisState + "|") Then
					If ExprValue Then RetVal = True
				End If
			End If
			Return RetVal
		End Function
		
		''' <summary>
		''' Detects a rising edge: only (True, False) gives True, while (True, True) and (False,
		''' True) give False.
		''' </summary>
		Public Function EvalTrigger(ExprValue As Boolean, LastExprValue As Boolean) As Boolean
			Dim RetVal As Boolean = False
			
			If ExprValue And Not LastExprValue Then RetVal = True
			
			Return RetVal
		End Function
		
		Public Function DecrementInPorts() As Boolean
			Dim RetVal As Boolean = False
			
			
			
			' Or is used rather than OrElse, so both ports decrement on every call even when the
			' first returns True.
			RetVal = RetVal Or d9_PDI_Connection_State.Decrement()
			
			RetVal = RetVal Or P2in.Decrement()
			
			
			Return RetVal
		End Function
			
		Public Sub MaskInPorts(What As Boolean)
			
			
			
			' Both input ports receive the same mask flag.
			d9_PDI_Connection_State.Mask(What)	
			
			P2in.Mask(What)	
			
			
		End Sub
		
		Public Overridable Function GetQueue() As SMQueue Implements SMSupport.SMQueued.GetQueue
			Return TheQueue
		End Function
		
		Protected d9_PDI_Connection_State As Global.SySimFWK.OInputPort(Of String)
	
		
		
		''' <summary>
		''' Carries "No Signal Aspect", "Most Restrict Aspect", "Signal Aspect 1" or "Signal Aspect
		''' 2".
		''' </summary>
		Protected d26out_Signal_Aspect As Global.SySimFWK.OOutputPort(Of String)
	
		''' <summary>
		''' Written with the reported dark flag for every aspect except No_Signal_Aspect.
		''' </summary>
		Protected d27out_Intentionally_Dark As Global.SySimFWK.OOutputPort(Of Boolean)
	
		''' <summary>
		''' Carries "Day" or "Night".
		''' </summary>
		Protected d28out_Luminosity As Global.SySimFWK.OOutputPort(Of String)
	
	
		
		Protected P2in As Global.SySimFWK.OInputPort(Of Global.Simulation_Package.SCI_LS_1)
	
		
End Class
End Namespace
