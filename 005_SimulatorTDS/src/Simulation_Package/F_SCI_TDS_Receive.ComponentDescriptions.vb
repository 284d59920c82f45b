' Runs a queued state machine that takes command messages from its queue and forwards each
' accepted one as a Request_* event on output port p90out. SMGInitialize must run first: it
' creates the RtsBusy semaphore, registers attribute callbacks and puts the machine in the NotIn
' state. On the first SMQueueStep, run-to-completion moves it into RECEIVING_COMMANDS, its only
' active state. Each step then dispatches queued messages by id to the RtsCd_* entry points, sets
' the step's time-to-live and runs change events. RtsCurrent_F_SCI_TDS_Receive and OperatedStates
' are the state shared by all these paths.
Imports SySimFWK
Imports SMSupport
Imports SimSupport

Namespace Simulation_Package
<System.ComponentModel.ToolboxItem(False)>
Public Class F_SCI_TDS_Receive
    Inherits Global.SMSupport.SMQueued

    ''' <summary>
    ''' NotIn is the value set by SMGInitialize before start, and RECEIVING_COMMANDS is the only
    ''' state in which commands are accepted.
    ''' </summary>
    Public Enum RtsF_SCI_TDS_Receive_States
        RtsF_SCI_TDS_Receive_States_RECEIVING_COMMANDS = 0
        RtsF_SCI_TDS_Receive_States_NotIn_F_SCI_TDS_Receive = 1
    End Enum
    ''' <summary>
    ''' Every command handler reads this, and commands are ignored unless it equals
    ''' RECEIVING_COMMANDS.
    ''' </summary>
    Private RtsCurrent_F_SCI_TDS_Receive As RtsF_SCI_TDS_Receive_States
    ''' <summary>
    ''' Locked by SMGInitialize and by each public command entry point for the length of its
    ''' handling.
    ''' </summary>
    Private RtsBusy As Global.SMSupport.RtsSemaphore
    Private Const TickDivider As Single = 0.05F
    Private CurrentTime As Global.SMSupport.Time
    ''' <summary>
    ''' A list of state ids, each followed by '|', recording states entered or exited in the current
    ''' step; RunChangeEvents clears it, and SenseTrigger checks it.
    ''' </summary>
    Private OperatedStates As String = ""
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    ''' <summary>
    ''' RunChangeEvents decrements and masks this port; p90out below carries the outgoing Request_*
    ''' events.
    ''' </summary>
    Protected P1in As OInputPort(Of SCI_TDS_Command_TVPS)
    Protected p90out As OOutputPort(Of Request_Commands)

    ''' <summary>
    ''' Takes the only automatic transition, from NotIn into RECEIVING_COMMANDS, and returns True;
    ''' in any other state it returns False. Callers loop while it returns True, so from NotIn the
    ''' first call enters the state and the second returns False. ChangeEventsActive is not read
    ''' here.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        Dim Trace As String
        If (RtsCurrent_F_SCI_TDS_Receive = RtsF_SCI_TDS_Receive_States.RtsF_SCI_TDS_Receive_States_NotIn_F_SCI_TDS_Receive) Then
            Trace = "f9f8d902-02b7-491b-8214-0524773b6e97"
            ' Reports the action and exit of the initial node, then the transition, before the
            ' target state is entered.
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyAction, "f9f8d902-02b7-491b-8214-0524773b6e97", 0, SimPrimitives.NullString)
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyExit, "f9f8d902-02b7-491b-8214-0524773b6e97", 0, SimPrimitives.NullString)
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyCD, "04dd4e32-98ff-4407-bc86-52a084a315e8", 0, SimPrimitives.NullString)
            RtsEnter_RECEIVING_COMMANDS()
            RetValue = True
            Exit Sub
        Else
            RetValue = False
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Must run before SMQueueStep or any RtsCd_* call, because those lock RtsBusy, which is
    ''' created here, and rely on the NotIn state set here to reach RECEIVING_COMMANDS.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimPrimitives.SimInitialize()
        CurrentTime = New Time()
        ' Create this state machine
        SimPrimitives.RtsNotifySynchronous(Me, SimPrimitives.NotifyEnum.NotifyClassDefinition, "a144daa1-03ff-4205-b984-b74bdc4bfbb0", 0, SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
        RtsBase.RtsCreateSemaphore(RtsBusy)
        ' The state assignment is made under the same semaphore that the command entry points
        ' hold.
        RtsBase.RtsLock(RtsBusy)
        '  Initiate a Transition
        '  Actions executed to reach the default SubState of this state machine.
        RtsCurrent_F_SCI_TDS_Receive = RtsF_SCI_TDS_Receive_States.RtsF_SCI_TDS_Receive_States_NotIn_F_SCI_TDS_Receive
        RtsBase.RtsUnlock(RtsBusy)
    End Sub

    Public Sub SMGTerminate()
        SimPrimitives.RtsUnregister(Me)
    End Sub

    ''' <summary>
    ''' Records the state in OperatedStates so that SenseTrigger will not fire for it again in this
    ''' step, notifies the simulator and SimCore, and sets the current state only at the end.
    ''' </summary>
    Private Sub RtsEnter_RECEIVING_COMMANDS()
        If Not OperatedStates.Contains("9a4b715a-5beb-4434-b2b9-845ad809d26f|") Then
            OperatedStates += "9a4b715a-5beb-4434-b2b9-845ad809d26f|"
        End If
        ' Take default Transition within RECEIVING_COMMANDS
        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyAction, "9a4b715a-5beb-4434-b2b9-845ad809d26f", 0, SimPrimitives.NullString)
        ' Mark this state as current in the State Machine
        Call SimCore.EnterState("9a4b715a-5beb-4434-b2b9-845ad809d26f", "RECEIVING_COMMANDS")
        RtsCurrent_F_SCI_TDS_Receive = RtsF_SCI_TDS_Receive_States.RtsF_SCI_TDS_Receive_States_RECEIVING_COMMANDS
    End Sub

    ''' <summary>
    ''' Does nothing unless the machine is in RECEIVING_COMMANDS; it notifies the exit and records
    ''' the state but leaves RtsCurrent_F_SCI_TDS_Receive unchanged.
    ''' </summary>
    Private Sub RtsExit_RECEIVING_COMMANDS()
        If (RtsCurrent_F_SCI_TDS_Receive = RtsF_SCI_TDS_Receive_States.RtsF_SCI_TDS_Receive_States_RECEIVING_COMMANDS) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyExit, "9a4b715a-5beb-4434-b2b9-845ad809d26f", 0, SimPrimitives.NullString)
            RtsExitSSOf_RECEIVING_COMMANDS()
        End If
    End Sub

    ''' <summary>
    ''' The body is empty, so an injected event changes no state and RetValue keeps the caller's
    ''' value.
    ''' </summary>
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As F_SCI_TDS_Receive)
    End Sub

    ''' <summary>
    ''' For the two field names, returns the converter's length result. Each check appears twice, so
    ''' a matching name is converted twice with the same outcome. The $ names write Value directly
    ''' and return 0, and an unknown name leaves Value unchanged and returns 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_SCI_TDS_Receive)
        Dim dstLen As Integer
        dstLen = 0
        If Name = "RtsCurrent_F_SCI_TDS_Receive" Then
            dstLen = Global.SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_TDS_Receive, "RtsF_SCI_TDS_Receive_States")
        End If
        If Name = "RtsBusy" Then
            dstLen = Global.SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If (Name = "RtsCurrent_F_SCI_TDS_Receive") Then
            dstLen = Global.SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_SCI_TDS_Receive, "RtsF_SCI_TDS_Receive_States")
        End If
        If (Name = "RtsBusy") Then
            dstLen = Global.SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If (Name = "$ClassID") Then
            Value = "a144daa1-03ff-4205-b984-b74bdc4bfbb0"
        End If
        If (Name = "$Model") Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If
        If (Name = "$AttributeNames") Then
            ' The count is "4", followed by four '|'-separated entries, in which each of the two
            ' fields appears twice.
            Value = "4"
            Value = Value & "|RtsCurrent_F_SCI_TDS_Receive"
            Value = Value & "|RtsBusy"
            Value = Value & "|RtsCurrent_F_SCI_TDS_Receive"
            Value = Value & "|RtsBusy"
        End If
        RetValue = dstLen
    End Sub

    ''' <summary>
    ''' Writes a converted value into the named field; other names change nothing and return 0.
    ''' Setting the state this way sends no enter or exit notifications.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_SCI_TDS_Receive)
        Dim dstLen As Integer
        dstLen = 0
        If (Name = "RtsCurrent_F_SCI_TDS_Receive") Then
            dstLen = Global.SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_SCI_TDS_Receive, Value, "RtsF_SCI_TDS_Receive_States", GetType(RtsF_SCI_TDS_Receive_States))
        End If
        If (Name = "RtsBusy") Then
            dstLen = Global.SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(Global.SMSupport.RtsSemaphore))
        End If
        RetValue = dstLen
    End Sub

    ''' <summary>
    ''' All four public entry points follow this pattern: lock, run the in-state handler, run
    ''' completion transitions until none is taken, then unlock.
    ''' </summary>
    Public Sub RtsCd_Cancel()
        Dim ComponentDescriptionResult As Boolean
        RtsBase.RtsLock(RtsBusy)
        ComponentDescriptionResult = False
        Call RtsCd_Cancel_In_F_SCI_TDS_Receive(ComponentDescriptionResult)
        ' This overwrites the handler's result, so the completion loop runs whether or not the
        ' command was accepted.
        ComponentDescriptionResult = True
        While ComponentDescriptionResult
            RtsRunToCompletion(ComponentDescriptionResult)
        End While
        RtsBase.RtsUnlock(RtsBusy)
    End Sub

    Public Sub RtsCd_DRFC()
        Dim ComponentDescriptionResult As Boolean
        RtsBase.RtsLock(RtsBusy)
        ComponentDescriptionResult = False
        Call RtsCd_DRFC_In_F_SCI_TDS_Receive(ComponentDescriptionResult)
        ComponentDescriptionResult = True
        While ComponentDescriptionResult
            RtsRunToCompletion(ComponentDescriptionResult)
        End While
        RtsBase.RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' The only entry point with a payload; the mode chooses which request is sent.
    ''' </summary>
    Public Sub RtsCd_FC(ByVal CommandedModeOfFC As ModeOfFC)
        Dim ComponentDescriptionResult As Boolean
        RtsBase.RtsLock(RtsBusy)
        ComponentDescriptionResult = False
        Call RtsCd_FC_In_F_SCI_TDS_Receive(ComponentDescriptionResult, CommandedModeOfFC)
        ComponentDescriptionResult = True
        While ComponentDescriptionResult
            RtsRunToCompletion(ComponentDescriptionResult)
        End While
        RtsBase.RtsUnlock(RtsBusy)
    End Sub

    Public Sub RtsCd_Update_Filling_Level()
        Dim ComponentDescriptionResult As Boolean
        RtsBase.RtsLock(RtsBusy)
        ComponentDescriptionResult = False
        Call RtsCd_Update_Filling_Level_In_F_SCI_TDS_Receive(ComponentDescriptionResult)
        ComponentDescriptionResult = True
        While ComponentDescriptionResult
            RtsRunToCompletion(ComponentDescriptionResult)
        End While
        RtsBase.RtsUnlock(RtsBusy)
    End Sub

    ''' <summary>
    ''' Accepted only in RECEIVING_COMMANDS, where it sends Request_Cancel and stays in the same
    ''' state; otherwise it returns False and sends nothing.
    ''' </summary>
    Private Sub RtsCd_Cancel_In_F_SCI_TDS_Receive(ByRef RetValue As Boolean)
        If (RtsCurrent_F_SCI_TDS_Receive = RtsF_SCI_TDS_Receive_States.RtsF_SCI_TDS_Receive_States_RECEIVING_COMMANDS) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyCD, "efe96d6f-918c-4872-84b3-1b62cfa32751", 0, SimPrimitives.NullString)
            p90out.SendEvent(New Request_Cancel())
            RetValue = True
            Exit Sub
        Else
            RetValue = False
            Exit Sub
        End If
    End Sub

    Private Sub RtsCd_DRFC_In_F_SCI_TDS_Receive(ByRef RetValue As Boolean)
        If (RtsCurrent_F_SCI_TDS_Receive = RtsF_SCI_TDS_Receive_States.RtsF_SCI_TDS_Receive_States_RECEIVING_COMMANDS) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyCD, "3ede0633-c90b-4073-8a79-98d5a226323f", 0, SimPrimitives.NullString)
            ' The request is tagged with source EIL.
            p90out.SendEvent(New Request_DRFC(SourceOfCommand.EIL))
            RetValue = True
            Exit Sub
        Else
            RetValue = False
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Picks the request by mode: FC_C and FC_U send requests with source EIL, while FC_P,
    ''' AcknowledgmentAfterFC_P_A_Command and FC_P_A send requests without arguments. For example,
    ''' FC_U in RECEIVING_COMMANDS notifies, sends Request_FC_U(EIL) and returns True.
    ''' </summary>
    Private Sub RtsCd_FC_In_F_SCI_TDS_Receive(ByRef RetValue As Boolean, ByVal CommandedModeOfFC As ModeOfFC)
        If (RtsCurrent_F_SCI_TDS_Receive = RtsF_SCI_TDS_Receive_States.RtsF_SCI_TDS_Receive_States_RECEIVING_COMMANDS) Then
            If (CommandedModeOfFC = Global.Simulation_Package.ModeOfFC.FC_C) Then
                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyCD, "b6f7320d-1c1b-4fb6-b553-add3d7392238", 0, SimPrimitives.NullString)
                p90out.SendEvent(New Request_FC_C(SourceOfCommand.EIL))
                RetValue = True
                Exit Sub
            Else
                If (CommandedModeOfFC = Global.Simulation_Package.ModeOfFC.FC_U) Then
                    SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyCD, "04d87f6d-0ff0-4e99-91ae-5b8f2d6ae140", 0, SimPrimitives.NullString)
                    p90out.SendEvent(New Request_FC_U(SourceOfCommand.EIL))
                    RetValue = True
                    Exit Sub
                Else
                    If (CommandedModeOfFC = Global.Simulation_Package.ModeOfFC.FC_P) Then
                        SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyCD, "3beea98b-8456-4f37-b52f-5fdf8203be40", 0, SimPrimitives.NullString)
                        p90out.SendEvent(New Request_FC_P())
                        RetValue = True
                        Exit Sub
                    Else
                        If (CommandedModeOfFC = Global.Simulation_Package.ModeOfFC.AcknowledgmentAfterFC_P_A_Command) Then
                            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyCD, "77b4c8e7-5cbf-484c-a41b-73f6f73aa9f0", 0, SimPrimitives.NullString)
                            p90out.SendEvent(New Request_Acknowledgement())
                            RetValue = True
                            Exit Sub
                        Else
                            If (CommandedModeOfFC = Global.Simulation_Package.ModeOfFC.FC_P_A) Then
                                SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyCD, "260caf5d-0fdb-48bc-af22-a1cf3962c02c", 0, SimPrimitives.NullString)
                                p90out.SendEvent(New Request_FC_P_A())
                                RetValue = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Reached when the machine is not in RECEIVING_COMMANDS or the mode matches none of the
        ' five cases; nothing is sent.
        RetValue = False
    End Sub

    ''' <summary>
    ''' Same acceptance rule as the other handlers; the request sent is Request_UFL.
    ''' </summary>
    Private Sub RtsCd_Update_Filling_Level_In_F_SCI_TDS_Receive(ByRef RetValue As Boolean)
        If (RtsCurrent_F_SCI_TDS_Receive = RtsF_SCI_TDS_Receive_States.RtsF_SCI_TDS_Receive_States_RECEIVING_COMMANDS) Then
            SimPrimitives.RtsNotify(Me, SimPrimitives.NotifyEnum.NotifyCD, "c694c65f-70b2-49d2-8592-5d45a6ea857b", 0, SimPrimitives.NullString)
            p90out.SendEvent(New Request_UFL())
            RetValue = True
            Exit Sub
        Else
            RetValue = False
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' With no substates to leave, this only records the state in OperatedStates.
    ''' </summary>
    Private Sub RtsExitSSOf_RECEIVING_COMMANDS()
        If Not OperatedStates.Contains("9a4b715a-5beb-4434-b2b9-845ad809d26f|") Then
            OperatedStates += "9a4b715a-5beb-4434-b2b9-845ad809d26f|"
        End If
    End Sub

    ''' <summary>
    ''' Takes no periodic or completion transitions; it stores the time and returns a fixed TTL of
    ''' 10000.0 on every call.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As Global.SMSupport.Time, ByRef TTL As Global.SMSupport.Duration)
        ' Any reactions needed for periodic and completion transitions
        ' must be coded in this routine.  These transitions are
        ' implemented here rather that in the RtsRunToCompletion routine
        ' which handles message transitions.
        Dim ConsumptionPeriod As Global.SMSupport.Duration
        ConsumptionPeriod = 10000.0
        CurrentTime = NewCurrentTime
        TTL = ConsumptionPeriod
    End Sub

    ''' <summary>
    ''' Adds nothing to TypeConverterBase.
    ''' </summary>
    Public Class TypeConverter
        Inherits Global.SMSupport.TypeConverterBase
    End Class

    ''' <summary>
    ''' The order matters: the initial run to completion happens once, before any dispatch, because
    ''' handlers ignore commands until RECEIVING_COMMANDS is entered. Then come queued messages,
    ''' SMStep and change events. The initial run here does not lock RtsBusy.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As Global.SMSupport.Time, ByRef TTL As Global.SMSupport.Duration)
        If Not SMStarted Then
            Dim isInternal As Boolean = True
            While isInternal
                Me.RtsRunToCompletion(isInternal)
            End While
            SMStarted = True
        End If
        ' Each message reaches this instance through DispatchOne of the nested queue class.
        GetQueue().DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub

    ''' <summary>
    ''' Clearing OperatedStates makes every state eligible for change triggers again. Completion is
    ''' then run once with change events active, and the loop keeps masking and unmasking P1in for
    ''' as long as its Decrement returns True.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim isChangeEvent As Boolean = False
        OperatedStates = ""
        Call Me.RtsRunToCompletion(isChangeEvent, True)
        While DecrementInPorts()
            MaskInPorts(True)
            MaskInPorts(False)
        End While
    End Sub

    ''' <summary>
    ''' True only when change events are active, ThisState is not yet listed in OperatedStates and
    ''' the expression holds. For example, ThisState "X" with OperatedStates "X|" gives False even
    ''' if ExprValue is True.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        SenseTrigger = False
        If ChangeEventActive Then
            If Not OperatedStates.Contains(ThisState + "|") Then
                If ExprValue Then
                    SenseTrigger = True
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Detects a rising edge: True only for ExprValue True with LastExprValue False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        EvalTrigger = False
        If (ExprValue And Not (LastExprValue)) Then
            EvalTrigger = True
        End If
    End Function

    ''' <summary>
    ''' The result is P1in.Decrement() alone, combined with an initial False.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        DecrementInPorts = False
        DecrementInPorts = DecrementInPorts Or P1in.Decrement()
    End Function

    Public Sub MaskInPorts(ByVal What As Boolean)
        P1in.Mask(What)
    End Sub

    Public Overridable Function GetQueue() As SMQueue
        Return TheQueue
    End Function

    ''' <summary>
    ''' Records the message sender on the target, then maps message ids to entry points: 18 to
    ''' Cancel, 4 to DRFC, 45 to FC and 40 to filling-level update. Any other id is dropped after
    ''' the sender is recorded.
    ''' </summary>
    Protected Class F_SCI_TDS_ReceiveSMQueue
        Inherits SMQueue

        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim TargetClass As F_SCI_TDS_Receive
            ' The implicit conversion throws if Target is not an F_SCI_TDS_Receive.
            TargetClass = Target
            TargetClass.Sender = Msg.GetSender
            Select Case Msg.GetId()
                Case 18
                    Dim mCancel As Cd_Cancel
                    mCancel = Msg
                    TargetClass.RtsCd_Cancel()
                Case 4
                    Dim mCd_DRFC As Cd_DRFC
                    mCd_DRFC = Msg
                    TargetClass.RtsCd_DRFC()
                Case 45
                    Dim mCd_FC As Cd_FC
                    mCd_FC = Msg
                    ' Only this message passes a field through to its handler.
                    TargetClass.RtsCd_FC(mCd_FC.CommandedModeOfFC)
                Case 40
                    Dim mCd_Update_Filling_Level As Cd_Update_Filling_Level
                    mCd_Update_Filling_Level = Msg
                    TargetClass.RtsCd_Update_Filling_Level()
            End Select
        End Sub
    End Class

    ''' <summary>
    ''' False until the first SMQueueStep has run the initial completion.
    ''' </summary>
    Private SMStarted As Boolean
    ''' <summary>
    ''' Overwritten by DispatchOne for each message before its handler runs.
    ''' </summary>
    Protected Sender As Object
    ''' <summary>
    ''' Each instance gets its own queue, which GetQueue returns.
    ''' </summary>
    Private TheQueue As New F_SCI_TDS_ReceiveSMQueue()

End Class
End Namespace
