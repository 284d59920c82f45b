' Simulated receiver that turns incoming SCI commands into requests on its output port, built as a
' one-state machine driven by the simulation framework. SMGInitialize must run first: it sets up
' the model, creates the RtsBusy semaphore and puts the state outside the machine. The first
' SMQueueStep runs to completion, which enters RECEIVING_COMMANDS. Each step then drains the queue
' (DispatchOne calls the matching RtsCd_ handler under the semaphore), advances time and evaluates
' change events. OperatedStates holds the per-cycle record of state ids touched; RunChangeEvents
' clears it and SenseTrigger consults it.
Imports SySimFWK
Imports SimSupport
Imports SMSupport
Imports Simulation_Package
Imports System.ComponentModel

Namespace Simulation_Package
<ToolboxItem(False)> Public Class F_SCI_TDS_Receive
    Implements SMQueued

#Region "States enumeration"
    ''' <summary>
    ''' There are only two states: the single active state and the marker used before the machine
    ''' has been entered.
    ''' </summary>
    Public Enum RtsF_SCI_TDS_Receive_States
        RtsF_SCI_TDS_Receive_States_RECEIVING_COMMANDS
        RtsF_SCI_TDS_Receive_States_NotIn_F_SCI_TDS_Receive
    End Enum
#End Region

#Region "States variables"
    ''' <summary>
    ''' Every command handler reads this, so commands have no effect until RtsRunToCompletion has
    ''' moved it into RECEIVING_COMMANDS.
    ''' </summary>
    Private RtsCurrent_F_SCI_TDS_Receive As RtsF_SCI_TDS_Receive_States
    ''' <summary>
    ''' Locked around every state change made by the command handlers and by SMGInitialize.
    ''' </summary>
    Private RtsBusy As SMSupport.RtsSemaphore
#End Region

#Region "General Definitions"
    Private Const TickDivider As Single = 0.05
    Private CurrentTime As SMSupport.Time
#End Region

#Region "Queue management"
    Protected Class F_SCI_TDS_ReceiveSMQueue
        Inherits SMQueue

        ''' <summary>
        ''' Records the sender, then routes on the numeric message id: 18 cancel, 4 DRFC, 45 FC, 40
        ''' fill-level update. Any other id matches no case and is dropped. Only Cd_FC passes a
        ''' payload, its commanded mode.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            With CType(Target, F_SCI_TDS_Receive)
                .Sender = Msg.GetSender
                Select Case CType(Msg, SMMessage).GetId
                    Case Is = 18 '"Cd_Cancel"
                        Dim MsgData As Cd_Cancel = CType(Msg, Cd_Cancel)
                        .RtsCd_Cancel()
                    Case Is = 4 '"Cd_DRFC"
                        Dim MsgData As Cd_DRFC = CType(Msg, Cd_DRFC)
                        .RtsCd_DRFC()
                    Case Is = 45 '"Cd_FC"
                        Dim MsgData As Cd_FC = CType(Msg, Cd_FC)
                        .RtsCd_FC(MsgData.CommandedModeOfFC)
                    Case Is = 40 '"Cd_Update_Filling_Level"
                        Dim MsgData As Cd_Update_Filling_Level = CType(Msg, Cd_Update_Filling_Level)
                        .RtsCd_Update_Filling_Level()
                End Select
            End With
        End Sub
    End Class

    Private TheQueue As New F_SCI_TDS_ReceiveSMQueue
    ''' <summary>
    ''' Pipe-terminated list of state ids entered or exited in the current cycle; the Contains
    ''' checks keep each id in it once.
    ''' </summary>
    Private OperatedStates As String = ""

    ''' <summary>
    ''' False until the first SMQueueStep has run the initial transition.
    ''' </summary>
    Private SMStarted As Boolean

#End Region

#Region "Instorage definitions"
    ''' <summary>
    ''' Sender of the message being dispatched, set by DispatchOne before each handler call.
    ''' </summary>
    Protected Sender As Object
#End Region

#Region "Timers"
#End Region

#Region "Ports"

	' INPUT PORTS 
	Protected P1in As SySimFWK.OInputPort(Of SCI_TDS_Command_TVPS)


	' OUTPUT PORTS 
	Protected p90out As SySimFWK.OOutputPort(Of Request_Commands)
#End Region

#Region "Variables"
#End Region

#Region "Procedures"


#End Region

#Region "Constructors and disposers"

#End Region

#Region "Type converter"
    Public Class TypeConverter
        Inherits SMSupport.TypeConverterBase
    End Class
#End Region

#Region "IEntity Members"


	Private WithEvents SimCore As OSimDeviceCore

	''' <summary>
	''' One run-to-completion pass that returns True only when a transition fired, which here means
	''' only the initial entry from NotIn into RECEIVING_COMMANDS. Callers loop until it returns
	''' False. From NotIn the loop therefore runs twice (enter, then no transition), and from
	''' RECEIVING_COMMANDS it runs once.
	''' </summary>
	Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
		If (RtsCurrent_F_SCI_TDS_Receive = RtsF_SCI_TDS_Receive_States.RtsF_SCI_TDS_Receive_States_NotIn_F_SCI_TDS_Receive) Then
			SimSupport.SimPrimitives.RtsNotify(Me, CType(0, SimSupport.SimPrimitives.NotifyEnum), "f9f8d902-02b7-491b-8214-0524773b6e97", 0, SimSupport.SimPrimitives.NullString)
			SimSupport.SimPrimitives.RtsNotify(Me, CType(1, SimSupport.SimPrimitives.NotifyEnum), "f9f8d902-02b7-491b-8214-0524773b6e97", 0, SimSupport.SimPrimitives.NullString)
			SimSupport.SimPrimitives.RtsNotify(Me, CType(2, SimSupport.SimPrimitives.NotifyEnum), "04dd4e32-98ff-4407-bc86-52a084a315e8", 0, SimSupport.SimPrimitives.NullString)
			RtsEnter_RECEIVING_COMMANDS()

			RetValue = True
		Else
			RetValue = False
		End If
	End Sub

	''' <summary>
	''' Must precede any step or command. It sets the model id, initialises the support layer and
	''' hands it the inject and attribute callbacks, then creates the semaphore and sets the initial
	''' state while holding it.
	''' </summary>
	Public Sub SMGInitialize(Optional SingleStep As Boolean = False)
		SimSupport.SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
		SimSupport.SimPrimitives.SimInitialize()
		CurrentTime = New Time
		SimSupport.SimPrimitives.RtsNotifySynchronous(Me, CType(4, SimSupport.SimPrimitives.NotifyEnum), "a144daa1-03ff-4205-b984-b74bdc4bfbb0", 0, SimSupport.SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
		SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsCurrent_F_SCI_TDS_Receive = RtsF_SCI_TDS_Receive_States.RtsF_SCI_TDS_Receive_States_NotIn_F_SCI_TDS_Receive
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub

	Public Sub SMGTerminate()
		SimSupport.SimPrimitives.RtsUnregister(Me)
	End Sub


	''' <summary>
	''' Records the state as operated this cycle and reports the entry to the support layer and
	''' SimCore before setting the state field.
	''' </summary>
	Private Sub RtsEnter_RECEIVING_COMMANDS()
		If Not OperatedStates.Contains("9a4b715a-5beb-4434-b2b9-845ad809d26f|") Then OperatedStates &= "9a4b715a-5beb-4434-b2b9-845ad809d26f|"
		SimSupport.SimPrimitives.RtsNotify(Me, CType(0, SimSupport.SimPrimitives.NotifyEnum), "9a4b715a-5beb-4434-b2b9-845ad809d26f", 0, SimSupport.SimPrimitives.NullString)
		SimCore.EnterState("9a4b715a-5beb-4434-b2b9-845ad809d26f", "RECEIVING_COMMANDS")
		RtsCurrent_F_SCI_TDS_Receive = RtsF_SCI_TDS_Receive_States.RtsF_SCI_TDS_Receive_States_RECEIVING_COMMANDS

	End Sub

	''' <summary>
	''' Acts only when currently in RECEIVING_COMMANDS; from NotIn it does nothing.
	''' </summary>
	Private Sub RtsExit_RECEIVING_COMMANDS()

		Select Case (RtsCurrent_F_SCI_TDS_Receive)
			Case RtsF_SCI_TDS_Receive_States.RtsF_SCI_TDS_Receive_States_RECEIVING_COMMANDS
				SimSupport.SimPrimitives.RtsNotify(Me, CType(1, SimSupport.SimPrimitives.NotifyEnum), "9a4b715a-5beb-4434-b2b9-845ad809d26f", 0, SimSupport.SimPrimitives.NullString)
				RtsExitSSOf_RECEIVING_COMMANDS()
		End Select
	End Sub

	''' <summary>
	''' Passed to the support layer as the inject callback; its body is empty, so RetValue is left
	''' as passed.
	''' </summary>
	Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As F_SCI_TDS_Receive)
	End Sub

	''' <summary>
	''' Looks up an attribute by name for the support layer. The name checks are sequential If
	''' blocks, so a matching name runs its branch in each repeated block with the same outcome.
	''' Unknown names leave Value untouched and return 0. $AttributeNames returns a count followed
	''' by pipe-separated names, here "4" and four names.
	''' </summary>
	Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_SCI_TDS_Receive)
		Dim RtsValue As Integer = 0
		If (Name = "RtsCurrent_F_SCI_TDS_Receive") Then
			RtsValue = (SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_TDS_Receive, "RtsF_SCI_TDS_Receive_States"))
		End If
		If (Name = "RtsBusy") Then
			RtsValue = (SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore"))
		End If
		If (Name = "RtsCurrent_F_SCI_TDS_Receive") Then
			RtsValue = (SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_TDS_Receive, "RtsF_SCI_TDS_Receive_States"))
		End If
		If (Name = "RtsBusy") Then
			RtsValue = (SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore"))
		End If
		If (Name = "$ClassID") Then
			Value = "a144daa1-03ff-4205-b984-b74bdc4bfbb0"
		End If
		If (Name = "$Model") Then
			Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
		End If
		If (Name = "$AttributeNames") Then
			Value = "4"
			Value &= "|RtsCurrent_F_SCI_TDS_Receive"
			Value &= "|RtsBusy"
			Value &= "|RtsCurrent_F_SCI_TDS_Receive"
			Value &= "|RtsBusy"
		End If
		RetValue = RtsValue
		Return
	End Sub

	''' <summary>
	''' Parses Value back into the named field. Only the state and the semaphore are writable; other
	''' names return 0.
	''' </summary>
	Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_SCI_TDS_Receive)
		Dim RtsValue As Integer = 0
		If (Name = "RtsCurrent_F_SCI_TDS_Receive") Then
			RtsValue = (SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_SCI_TDS_Receive, Value, "RtsF_SCI_TDS_Receive_States", GetType(RtsF_SCI_TDS_Receive_States)))
		End If
		If (Name = "RtsBusy") Then
			RtsValue = (SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore)))
		End If
		RetValue = RtsValue
		Return
	End Sub

	''' <summary>
	''' Takes the semaphore, runs the state's cancel handling, then forces at least one
	''' run-to-completion pass before releasing it. RetVal = True overwrites the handler's result,
	''' so the pass runs whether or not the command was consumed. For example, a cancel arriving in
	''' NotIn sends nothing, and the following pass enters RECEIVING_COMMANDS.
	''' </summary>
	Public Sub RtsCd_Cancel()
		Dim RetVal As Boolean = False
		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsCd_Cancel_In_F_SCI_TDS_Receive(RetVal)
		RetVal = True
		Do While RetVal
			RtsRunToCompletion(RetVal)
		Loop
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub

	''' <summary>
	''' Same lock, handle, run-to-completion and unlock sequence as RtsCd_Cancel.
	''' </summary>
	Public Sub RtsCd_DRFC()
		Dim RetVal As Boolean = False
		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsCd_DRFC_In_F_SCI_TDS_Receive(RetVal)
		RetVal = True
		Do While RetVal
			RtsRunToCompletion(RetVal)
		Loop
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub

	''' <summary>
	''' Same sequence, with the commanded mode passed through to the state handler.
	''' </summary>
	Public Sub RtsCd_FC(ByVal CommandedModeOfFC As ModeOfFC)
		Dim RetVal As Boolean = False
		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsCd_FC_In_F_SCI_TDS_Receive(RetVal, CommandedModeOfFC)
		RetVal = True
		Do While RetVal
			RtsRunToCompletion(RetVal)
		Loop
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub

	Public Sub RtsCd_Update_Filling_Level()
		Dim RetVal As Boolean = False
		SMSupport.RtsBase.RtsLock(RtsBusy)
		RtsCd_Update_Filling_Level_In_F_SCI_TDS_Receive(RetVal)
		RetVal = True
		Do While RetVal
			RtsRunToCompletion(RetVal)
		Loop
		SMSupport.RtsBase.RtsUnlock(RtsBusy)
	End Sub

	''' <summary>
	''' In RECEIVING_COMMANDS it reports the trigger and emits Request_Cancel on p90out, staying in
	''' the same state; otherwise it sends nothing and returns False.
	''' </summary>
	Private Sub RtsCd_Cancel_In_F_SCI_TDS_Receive(ByRef RetValue As Boolean)
		If (RtsCurrent_F_SCI_TDS_Receive = RtsF_SCI_TDS_Receive_States.RtsF_SCI_TDS_Receive_States_RECEIVING_COMMANDS) Then
			SimSupport.SimPrimitives.RtsNotify(Me, CType(2, SimSupport.SimPrimitives.NotifyEnum), "efe96d6f-918c-4872-84b3-1b62cfa32751", 0, SimSupport.SimPrimitives.NullString)
			Me.p90out.SendEvent(New Request_Cancel())

			RetValue = True
		Else
			RetValue = False
		End If
	End Sub

	''' <summary>
	''' DRFC requests are stamped with SourceOfCommand.EIL.
	''' </summary>
	Private Sub RtsCd_DRFC_In_F_SCI_TDS_Receive(ByRef RetValue As Boolean)
		If (RtsCurrent_F_SCI_TDS_Receive = RtsF_SCI_TDS_Receive_States.RtsF_SCI_TDS_Receive_States_RECEIVING_COMMANDS) Then
			SimSupport.SimPrimitives.RtsNotify(Me, CType(2, SimSupport.SimPrimitives.NotifyEnum), "3ede0633-c90b-4073-8a79-98d5a226323f", 0, SimSupport.SimPrimitives.NullString)
			Me.p90out.SendEvent(New Request_DRFC(SourceOfCommand.EIL))

			RetValue = True
		Else
			RetValue = False
		End If
	End Sub

	''' <summary>
	''' Maps the commanded mode to one request: FC_C and FC_U carry SourceOfCommand.EIL, FC_P and
	''' FC_P_A carry no source, and the acknowledgement mode sends Request_Acknowledgement. Each
	''' match returns at once. Any other mode, or any state other than RECEIVING_COMMANDS, falls
	''' through to False with nothing sent.
	''' </summary>
	Private Sub RtsCd_FC_In_F_SCI_TDS_Receive(ByRef RetValue As Boolean, ByVal CommandedModeOfFC As ModeOfFC)
		If (RtsCurrent_F_SCI_TDS_Receive = RtsF_SCI_TDS_Receive_States.RtsF_SCI_TDS_Receive_States_RECEIVING_COMMANDS) Then
			If CommandedModeOfFC = ModeOfFC.FC_C Then
				SimSupport.SimPrimitives.RtsNotify(Me, CType(2, SimSupport.SimPrimitives.NotifyEnum), "b6f7320d-1c1b-4fb6-b553-add3d7392238", 0, SimSupport.SimPrimitives.NullString)
				Me.p90out.SendEvent(New Request_FC_C(SourceOfCommand.EIL))

				RetValue = True
				Return
			End If
			If CommandedModeOfFC = ModeOfFC.FC_U Then
				SimSupport.SimPrimitives.RtsNotify(Me, CType(2, SimSupport.SimPrimitives.NotifyEnum), "04d87f6d-0ff0-4e99-91ae-5b8f2d6ae140", 0, SimSupport.SimPrimitives.NullString)
				Me.p90out.SendEvent(New Request_FC_U(SourceOfCommand.EIL))

				RetValue = True
				Return
			End If
			If CommandedModeOfFC = ModeOfFC.FC_P Then
				SimSupport.SimPrimitives.RtsNotify(Me, CType(2, SimSupport.SimPrimitives.NotifyEnum), "3beea98b-8456-4f37-b52f-5fdf8203be40", 0, SimSupport.SimPrimitives.NullString)
				Me.p90out.SendEvent(New Request_FC_P())

				RetValue = True
				Return
			End If
			If CommandedModeOfFC = ModeOfFC.AcknowledgmentAfterFC_P_A_Command Then
				SimSupport.SimPrimitives.RtsNotify(Me, CType(2, SimSupport.SimPrimitives.NotifyEnum), "77b4c8e7-5cbf-484c-a41b-73f6f73aa9f0", 0, SimSupport.SimPrimitives.NullString)
				Me.p90out.SendEvent(New Request_Acknowledgement())

				RetValue = True
				Return
			End If
			If CommandedModeOfFC = ModeOfFC.FC_P_A Then
				SimSupport.SimPrimitives.RtsNotify(Me, CType(2, SimSupport.SimPrimitives.NotifyEnum), "260caf5d-0fdb-48bc-af22-a1cf3962c02c", 0, SimSupport.SimPrimitives.NullString)
				Me.p90out.SendEvent(New Request_FC_P_A())

				RetValue = True
				Return
			End If
		End If
		RetValue = False
	End Sub

	''' <summary>
	''' Fill-level updates become Request_UFL on the same output port.
	''' </summary>
	Private Sub RtsCd_Update_Filling_Level_In_F_SCI_TDS_Receive(ByRef RetValue As Boolean)
		If (RtsCurrent_F_SCI_TDS_Receive = RtsF_SCI_TDS_Receive_States.RtsF_SCI_TDS_Receive_States_RECEIVING_COMMANDS) Then
			SimSupport.SimPrimitives.RtsNotify(Me, CType(2, SimSupport.SimPrimitives.NotifyEnum), "c694c65f-70b2-49d2-8592-5d45a6ea857b", 0, SimSupport.SimPrimitives.NullString)
			Me.p90out.SendEvent(New Request_UFL())

			RetValue = True
		Else
			RetValue = False
		End If
	End Sub

	''' <summary>
	''' Marks the state as operated this cycle on exit as well as on entry, so SenseTrigger skips it
	''' for the rest of the cycle.
	''' </summary>
	Private Sub RtsExitSSOf_RECEIVING_COMMANDS()
		if not OperatedStates.Contains("9a4b715a-5beb-4434-b2b9-845ad809d26f|")
			OperatedStates &= "9a4b715a-5beb-4434-b2b9-845ad809d26f|"
		End If
	End Sub

	''' <summary>
	''' No timers or time-based behaviour here, so it only records the new time and reports a fixed
	''' TTL of 10000.
	''' </summary>
	Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)

		Dim ReturnValue As SMSupport.Duration = 10000.0


		CurrentTime = NewCurrentTime

		TTL = ReturnValue
	End Sub

	''' <summary>
	''' The first call performs the initial transition before any queued message is dispatched, so
	''' queued commands find the machine in RECEIVING_COMMANDS. Each step then dispatches every
	''' queued message, advances time and runs change events, in that order.
	''' </summary>
	Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As SMSupport.Duration)
		If Not SMStarted Then
			Dim RetValue As Boolean = True
			Do While RetValue
				Me.RtsRunToCompletion(RetValue)
			Loop
			SMStarted = True
		End If
		Me.GetQueue.DispatchAllExisting(Me)
		Me.SMStep(CurrentTime, TTL)
		Me.RunChangeEvents()
	End Sub

	''' <summary>
	''' Clears the per-cycle OperatedStates record and makes one run-to-completion pass with change
	''' events on. It then toggles the input-port mask for as long as DecrementInPorts reports a
	''' decrement.
	''' </summary>
	Public Sub RunChangeEvents()
		Dim RetValue As Boolean = False
		OperatedStates = ""
		Me.RtsRunToCompletion(RetValue, True)
		Do While Me.DecrementInPorts
			Me.MaskInPorts(True)
			Me.MaskInPorts(False)
		Loop
	End Sub

	''' <summary>
	''' True only when change events are active, the state has not been operated this cycle and the
	''' expression holds.
	''' </summary>
	Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
		Dim RetValue As Boolean = False
		If ChangeEventActive AndAlso Not OperatedStates.Contains(ThisState & "|") Then
			If ExprValue Then
				RetValue = True
			End If
		End If
		Return RetValue
	End Function

	''' <summary>
	''' Rising-edge test: (True, False) gives True, while (True, True) or any False ExprValue gives
	''' False.
	''' </summary>
	Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
		Dim RetValue As Boolean = False
		If ExprValue And Not LastExprValue Then
			RetValue = True
		End If
		Return RetValue
	End Function

	''' <summary>
	''' ORs the Decrement results of all input ports; P1in is the only one.
	''' </summary>
	Public Function DecrementInPorts() As Boolean
		Dim RetValue As Boolean = False
		RetValue = RetValue Or Me.P1in.Decrement
		Return RetValue
	End Function

	Public Sub MaskInPorts(ByVal What As Boolean)
		Me.P1in.Mask(What)
	End Sub

	''' <summary>
	''' Returns the queue DispatchOne works from; SMQueueStep drains it each step.
	''' </summary>
	Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMSupport.SMQueued.GetQueue
		Return TheQueue
	End Function


#End Region

End Class
End Namespace
