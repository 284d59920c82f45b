' Runs a small state machine that turns TDP status reports into text outputs for the passing state
' and direction, plus a pulse. SMGInitialize must run first: it creates the RtsBusy semaphore and
' puts the machine in the NotIn pseudo-state. The first SMQueueStep runs the run-to-completion
' loop, which moves the machine into RECEIVING_TDP_REPORTS. It then dispatches queued messages
' through DispatchOne to RtsMsg_TDP_Status, which sets the outputs under the lock. The
' current-state field, the semaphore and the OperatedStates string are shared by the dispatch
' path, the step methods and the name-based attribute callbacks.
Option Explicit On
Imports System.ComponentModel
Imports SMSupport
Imports SimSupport
Imports SimSupport.SimPrimitives
Namespace Simulation_Package
<ToolboxItemAttribute(False)> Public Class S_SCI_TDS_Receive_TDP
    Inherits SMSupport.SMQueued
#Region "States"
    ''' <summary>
    ''' NotIn is where the machine sits after initialization and before its single working state is
    ''' entered.
    ''' </summary>
    Public Enum RtsS_SCI_TDS_Receive_TDP_States
        RtsS_SCI_TDS_Receive_TDP_States_RECEIVING_TDP_REPORTS
        RtsS_SCI_TDS_Receive_TDP_States_NotIn_S_SCI_TDS_Receive_TDP
    End Enum
    Private RtsCurrent_S_SCI_TDS_Receive_TDP As RtsS_SCI_TDS_Receive_TDP_States
    ''' <summary>
    ''' Held during initialization and during each message, so that a state change and its output
    ''' writes are not interleaved with other handling.
    ''' </summary>
    Private RtsBusy As RtsSemaphore
#End Region
#Region "State Machine Variables"
    Private Const TickDivider As Single = 0.05
    Private CurrentTime As Time
    ''' <summary>
    ''' Pipe-terminated list of the state ids handled in the current step. The trailing "|" keeps a
    ''' Contains check from matching a shorter id inside a longer one. RunChangeEvents clears it,
    ''' and SenseTrigger reads it.
    ''' </summary>
    Private OperatedStates As String = ""
    ''' <summary>
    ''' Becomes True after the first SMQueueStep, so the initial run-to-completion loop runs only
    ''' once.
    ''' </summary>
    Private SMStarted As Boolean
    ''' <summary>
    ''' Set by DispatchOne before each handler call, so the handler can see who sent the current
    ''' message.
    ''' </summary>
    Protected Sender As Object
#End Region
#Region "State Machine Methods"
    Private TheQueue As S_SCI_TDS_Receive_TDPSMQueue = New S_SCI_TDS_Receive_TDPSMQueue
    Protected Class S_SCI_TDS_Receive_TDPSMQueue
        Inherits SMQueue
        ''' <summary>
        ''' Casts the target back to this class and routes by message id. Only id 32, the TDP status
        ''' message, has a handler, and any other id is dropped without effect.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)
            Dim Dest As S_SCI_TDS_Receive_TDP = Target
            Dest.Sender = Msg.GetSender
            Select Case Msg.GetId()
                Case 32
                    Dim MsgObj As Msg_TDP_Status = Msg
                    Dest.RtsMsg_TDP_Status(MsgObj.ReportedStateOfPassing, MsgObj.ReportedDirectionOfPassing)
            End Select
        End Sub
    End Class
#End Region
    ''' <summary>
    ''' The only transition leaves NotIn for RECEIVING_TDP_REPORTS. RetValue True tells the caller's
    ''' loop to try again. On the first start, call one enters the state and returns True, then call
    ''' two sees RECEIVING and returns False, which ends the loop. ChangeEventsActive is not read
    ''' here.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        If RtsCurrent_S_SCI_TDS_Receive_TDP = RtsS_SCI_TDS_Receive_TDP_States.RtsS_SCI_TDS_Receive_TDP_States_NotIn_S_SCI_TDS_Receive_TDP Then
            RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyState, "5dd5dfd7-5e24-4d3d-8ce7-bbe11bed035e", 0, SimPrimitives.NullString)
            RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyStateExit, "5dd5dfd7-5e24-4d3d-8ce7-bbe11bed035e", 0, SimPrimitives.NullString)
            RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyAction, "128582b1-c6a7-4198-9cbb-1930e80f93ff", 0, SimPrimitives.NullString)
            RtsEnter_RECEIVING_TDP_REPORTS()
            RetValue = True
            Exit Sub
        End If
        RetValue = False
    End Sub
    ''' <summary>
    ''' Sets the model id and registers the instance before resetting state. The state is written
    ''' under RtsBusy, which must exist before any RtsMsg_TDP_Status call locks it.
    ''' </summary>
    Public Sub SMGInitialize(Optional SingleStep As Boolean = False)
        SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimInitialize()
        CurrentTime = New Time
        ' Hands the three shared callbacks to the notification layer, so outside tooling can
        ' inject events and read or write attributes by name.
        RtsNotifySynchronous(Me, SimPrimitives.NotifyEnum.RtsNotifyEvent, "64873bd8-958e-455c-a972-6c44f6a49391", 0, SimPrimitives.NullString, AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
        RtsBase.RtsCreateSemaphore(RtsBusy)
        RtsBase.RtsLock(RtsBusy)
        RtsCurrent_S_SCI_TDS_Receive_TDP = RtsS_SCI_TDS_Receive_TDP_States.RtsS_SCI_TDS_Receive_TDP_States_NotIn_S_SCI_TDS_Receive_TDP
        RtsBase.RtsUnlock(RtsBusy)
    End Sub
    Public Sub SMGTerminate()
        RtsUnregister(Me)
    End Sub
    ''' <summary>
    ''' Records the state id only once per step, announces the state, tells SimCore, and only then
    ''' updates the current-state field.
    ''' </summary>
    Private Sub RtsEnter_RECEIVING_TDP_REPORTS()
        If Not OperatedStates.Contains("83cfea36-2d55-400e-9348-e63b6712cafa|") Then
            OperatedStates += "83cfea36-2d55-400e-9348-e63b6712cafa|"
        End If
        RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyState, "83cfea36-2d55-400e-9348-e63b6712cafa", 0, SimPrimitives.NullString)
        SimCore.EnterState("83cfea36-2d55-400e-9348-e63b6712cafa", "RECEIVING_TDP_REPORTS")
        RtsCurrent_S_SCI_TDS_Receive_TDP = RtsS_SCI_TDS_Receive_TDP_States.RtsS_SCI_TDS_Receive_TDP_States_RECEIVING_TDP_REPORTS
    End Sub
    ''' <summary>
    ''' Acts only when the machine is currently in RECEIVING_TDP_REPORTS; in any other state it does
    ''' nothing.
    ''' </summary>
    Private Sub RtsExit_RECEIVING_TDP_REPORTS()
        Select Case RtsCurrent_S_SCI_TDS_Receive_TDP
            Case RtsS_SCI_TDS_Receive_TDP_States.RtsS_SCI_TDS_Receive_TDP_States_RECEIVING_TDP_REPORTS
                RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyStateExit, "83cfea36-2d55-400e-9348-e63b6712cafa", 0, SimPrimitives.NullString)
                RtsExitSSOf_RECEIVING_TDP_REPORTS()
        End Select
    End Sub
    ''' <summary>
    ''' Has an empty body, so RetValue keeps whatever value the caller passed in.
    ''' </summary>
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimStringArray, ByRef pInstance As S_SCI_TDS_Receive_TDP)
    End Sub
    ''' <summary>
    ''' Compares Name against each known attribute, and a matching branch converts the field into
    ''' Value and sets the return code. An unknown name leaves Value untouched and returns 0. The
    ''' "$" names return fixed identifiers instead of field contents.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer,
                                ByRef Name As String,
                                ByRef Value As String,
                                buflen As Integer,
                                ByRef pInstance As S_SCI_TDS_Receive_TDP)
        Dim ReturnCode As Integer = 0
        If (Name = "RtsCurrent_S_SCI_TDS_Receive_TDP") Then
            ReturnCode = TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_S_SCI_TDS_Receive_TDP), "RtsS_SCI_TDS_Receive_TDP_States")
        End If
        If (Name = "RtsBusy") Then
            ReturnCode = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If (Name = "RtsCurrent_S_SCI_TDS_Receive_TDP") Then
            ReturnCode = TypeConverterBase.ConvertToString(Value, CInt(pInstance.RtsCurrent_S_SCI_TDS_Receive_TDP), "RtsS_SCI_TDS_Receive_TDP_States")
        End If
        If (Name = "RtsBusy") Then
            ReturnCode = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If (Name = "$ClassID") Then
            Value = "64873bd8-958e-455c-a972-6c44f6a49391"
        End If
        If (Name = "$Model") Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If
        ' Builds a leading figure followed by pipe-joined names; four names are appended, matching
        ' the figure.
        If (Name = "$AttributeNames") Then
            Value = "4"
            Value += "|" + ("RtsCurrent_S_SCI_TDS_Receive_TDP")
            Value += "|" + ("RtsBusy")
            Value += "|" + ("RtsCurrent_S_SCI_TDS_Receive_TDP")
            Value += "|" + ("RtsBusy")
        End If
        RetValue = ReturnCode
    End Sub
    ''' <summary>
    ''' Parses Value straight into the named field. A state written this way skips the entry
    ''' notifications and the OperatedStates bookkeeping.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer,
            ByRef Name As String,
            ByRef Value As String,
            ByRef pInstance As S_SCI_TDS_Receive_TDP)
        Dim ReturnCode As Integer = 0
        If (Name = "RtsCurrent_S_SCI_TDS_Receive_TDP") Then
            ReturnCode = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_S_SCI_TDS_Receive_TDP, Value, "RtsS_SCI_TDS_Receive_TDP_States", GetType(RtsS_SCI_TDS_Receive_TDP_States))
        End If
        If (Name = "RtsBusy") Then
            ReturnCode = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        End If
        RetValue = ReturnCode
    End Sub
    ''' <summary>
    ''' Handles the message under the lock, then runs run-to-completion until no transition fires.
    ''' RtsRTCDone is forced to True after the handler, so the loop always runs at least once. For
    ''' example, in RECEIVING the loop's first call returns False and the lock is released.
    ''' </summary>
    Public Sub RtsMsg_TDP_Status(ByVal ReportedStateOfPassing As StateOfPassing, ByVal ReportedDirectionOfPassing As DirectionOfPassing)
        Dim RtsRTCDone As Boolean = False
        RtsBase.RtsLock(RtsBusy)
        RtsMsg_TDP_Status_In_S_SCI_TDS_Receive_TDP(RtsRTCDone, ReportedStateOfPassing, ReportedDirectionOfPassing)
        RtsRTCDone = True
        While RtsRTCDone
            RtsRunToCompletion(RtsRTCDone, False)
        End While
        RtsBase.RtsUnlock(RtsBusy)
    End Sub
    ''' <summary>
    ''' Reacts only in RECEIVING_TDP_REPORTS and checks the cases in order; the first match writes
    ''' both strings, pulses t64out and returns True. NotPassed and Disturbed ignore the reported
    ''' direction and always write "without indicated direction". For example, Passed with
    ''' ReferenceDirection writes "passed" and "reference direction". A combination that matches no
    ''' case leaves the outputs unchanged and returns False.
    ''' </summary>
    Private Sub RtsMsg_TDP_Status_In_S_SCI_TDS_Receive_TDP(ByRef RetValue As Boolean, ByVal ReportedStateOfPassing As StateOfPassing, ByVal ReportedDirectionOfPassing As DirectionOfPassing)
        If RtsCurrent_S_SCI_TDS_Receive_TDP = RtsS_SCI_TDS_Receive_TDP_States.RtsS_SCI_TDS_Receive_TDP_States_RECEIVING_TDP_REPORTS Then
            If ReportedStateOfPassing = StateOfPassing.NotPassed Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyAction, "1b843d7f-e2ab-4b11-9013-a51c599ee471", 0, SimPrimitives.NullString)
                d64out_TDP_Status.SetValue("not passed")
                d64out_TDP_Direction.SetValue("without indicated direction")
                t64out_TDP_Status.SetValue(True)
                RetValue = True
                Exit Sub
            End If
            If ReportedStateOfPassing = StateOfPassing.Disturbed Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyAction, "ec9d83bb-9763-4210-8bd5-1264be644744", 0, SimPrimitives.NullString)
                d64out_TDP_Status.SetValue("disturbed")
                d64out_TDP_Direction.SetValue("without indicated direction")
                t64out_TDP_Status.SetValue(True)
                RetValue = True
                Exit Sub
            End If
            If ReportedStateOfPassing = StateOfPassing.Passed And ReportedDirectionOfPassing = DirectionOfPassing.WithoutIndicatedDirection Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyAction, "aee00898-0dcf-4f74-a490-e2defd7b8a68", 0, SimPrimitives.NullString)
                d64out_TDP_Status.SetValue("passed")
                d64out_TDP_Direction.SetValue("without indicated direction")
                t64out_TDP_Status.SetValue(True)
                RetValue = True
                Exit Sub
            End If
            If ReportedStateOfPassing = StateOfPassing.Passed And ReportedDirectionOfPassing = DirectionOfPassing.AgainstRefernceDirection Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyAction, "4e26deb0-762b-4818-8a12-af89d6785774", 0, SimPrimitives.NullString)
                d64out_TDP_Status.SetValue("passed")
                d64out_TDP_Direction.SetValue("against reference direction")
                t64out_TDP_Status.SetValue(True)
                RetValue = True
                Exit Sub
            End If
            If ReportedStateOfPassing = StateOfPassing.Passed And ReportedDirectionOfPassing = DirectionOfPassing.ReferenceDirection Then
                RtsNotify(Me, SimPrimitives.NotifyEnum.RtsNotifyAction, "dfbe8c2e-1635-4c65-a040-818f68479440", 0, SimPrimitives.NullString)
                d64out_TDP_Status.SetValue("passed")
                d64out_TDP_Direction.SetValue("reference direction")
                t64out_TDP_Status.SetValue(True)
                RetValue = True
                Exit Sub
            End If
        End If
        RetValue = False
    End Sub
    ''' <summary>
    ''' Records the state as operated without sending any notification.
    ''' </summary>
    Private Sub RtsExitSSOf_RECEIVING_TDP_REPORTS()
        If Not OperatedStates.Contains("83cfea36-2d55-400e-9348-e63b6712cafa|") Then
            OperatedStates += "83cfea36-2d55-400e-9348-e63b6712cafa|"
        End If
    End Sub
    ''' <summary>
    ''' Stores the new time and always returns a TTL of 10000, whatever the input.
    ''' </summary>
    Public Sub SMStep(NewCurrentTime As Time, ByRef TTL As Duration)
        Dim NewTTL As Duration = 10000
        CurrentTime = NewCurrentTime
        TTL = NewTTL
    End Sub
    ''' <summary>
    ''' The order matters: the one-time start loop enters the working state before queued messages
    ''' are dispatched. Messages dispatched while the machine is still in NotIn would fail the
    ''' handler's state check and be dropped.
    ''' </summary>
    Public Sub SMQueueStep(CurrentTime As Time, ByRef TTL As Duration)
        If Not SMStarted Then
            Dim RtsRTCDone As Boolean = True
            While RtsRTCDone
                RtsRunToCompletion(RtsRTCDone, False)
            End While
            SMStarted = True
        End If
        GetQueue().DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub
    ''' <summary>
    ''' Clears OperatedStates, makes one run-to-completion pass with change events on, then masks
    ''' and unmasks the input ports for as long as a decrement reports True.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim RtsRTCDone As Boolean = False
        OperatedStates = ""
        RtsRunToCompletion(RtsRTCDone, True)
        While DecrementInPorts()
            MaskInPorts(True)
            MaskInPorts(False)
        End While
    End Sub
    ''' <summary>
    ''' Returns True only when change events are active, the state has not been operated this step,
    ''' and the expression is True.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ThisState As String) As Boolean
        Dim RetValue As Boolean = False
        If ChangeEventActive Then
            If Not OperatedStates.Contains(ThisState + "|") Then
                If ExprValue = True Then
                    RetValue = True
                End If
            End If
        End If
        Return RetValue
    End Function
    ''' <summary>
    ''' Detects a rising edge: True only when ExprValue is True and LastExprValue was False.
    ''' </summary>
    Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        Dim RetValue As Boolean = False
        If ExprValue And Not LastExprValue Then
            RetValue = True
        End If
        Return RetValue
    End Function
    Public Function DecrementInPorts() As Boolean
        Dim RetValue As Boolean = False
        RetValue = RetValue Or P52in.Decrement()
        Return RetValue
    End Function
    Public Sub MaskInPorts(ByVal What As Boolean)
        P52in.Mask(What)
    End Sub
    ''' <summary>
    ''' Overridable, and SMQueueStep dispatches through this method rather than through TheQueue
    ''' directly, so a subclass can supply its own queue.
    ''' </summary>
    Public Overridable Function GetQueue() As SMQueue
        Return TheQueue
    End Function
    Public Class TypeConverter
        Inherits SMSupport.TypeConverterBase
    End Class
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    ''' <summary>
    ''' The input port is only decremented and masked here; its items are never read in this class.
    ''' </summary>
    Protected P52in As SySimFWK.OInputPort(Of SCI_TDS_TDP)
    ''' <summary>
    ''' Status and direction texts are written as a pair by each handled report, while
    ''' t64out_TDP_Status is pulsed True alongside them.
    ''' </summary>
    Protected d64out_TDP_Status As SySimFWK.OOutputPort(Of String)
    Protected d64out_TDP_Direction As SySimFWK.OOutputPort(Of String)
    Protected t64out_TDP_Status As SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
End Class
End Namespace
