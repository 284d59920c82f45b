' Models the receiving side of TDP status reports as a two-state machine and republishes each
' report on three output ports: a passing-state string, a direction string and a pulse.
' SMGInitialize puts the machine in its not-entered state, and the first SMQueueStep runs it to
' completion into RECEIVING_TDP_REPORTS. After that, each step dispatches queued messages through
' the nested queue class to RtsMsg_TDP_Status, sets the time to live, then runs change events. The
' current-state field, the OperatedStates list and the SMStarted flag are shared across these
' calls, and RtsBusy serialises message handling.
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths

Namespace Simulation_Package
<System.ComponentModel.ToolboxItem(False)>
Public Class S_SCI_TDS_Receive_TDP
    Implements SMSupport.SMQueued
    ''' <summary>
    ''' Value 0 is the working state and value 1 marks that the machine has not been entered yet;
    ''' SMGInitialize sets the latter.
    ''' </summary>
    Public Enum RtsS_SCI_TDS_Receive_TDP_States
        RtsS_SCI_TDS_Receive_TDP_States_RECEIVING_TDP_REPORTS = 0
        RtsS_SCI_TDS_Receive_TDP_States_NotIn_S_SCI_TDS_Receive_TDP = 1
    End Enum
    ''' <summary>
    ''' Read by RtsRunToCompletion and the message handler; written by SMGInitialize,
    ''' RtsEnter_RECEIVING_TDP_REPORTS and the set-attribute callback.
    ''' </summary>
    Private RtsCurrent_S_SCI_TDS_Receive_TDP As RtsS_SCI_TDS_Receive_TDP_States
    ''' <summary>
    ''' Created in SMGInitialize, so that method must run before any message is handled, since
    ''' RtsMsg_TDP_Status locks it.
    ''' </summary>
    Private RtsBusy As SMSupport.RtsSemaphore

    ''' <summary>
    ''' Each call makes at most one completion transition, and RetValue reports whether it did, so
    ''' callers loop until False. From the not-entered state it posts enter and exit notifications
    ''' for the initial node, then the transition, then enters the working state. Example: the first
    ''' SMQueueStep loop returns True on call one and False on call two.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        Dim UnstableState As String = Nothing

        If (RtsCurrent_S_SCI_TDS_Receive_TDP = RtsS_SCI_TDS_Receive_TDP_States.RtsS_SCI_TDS_Receive_TDP_States_NotIn_S_SCI_TDS_Receive_TDP) Then
            UnstableState = "5dd5dfd7-5e24-4d3d-8ce7-bbe11bed035e"
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyEnum_ENTER_STATE,
                                 "5dd5dfd7-5e24-4d3d-8ce7-bbe11bed035e",
                                 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyEnum_EXIT_STATE,
                                 "5dd5dfd7-5e24-4d3d-8ce7-bbe11bed035e",
                                 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyEnum_TRANSITION,
                                 "128582b1-c6a7-4198-9cbb-1930e80f93ff",
                                 0, SimSupport.SimPrimitives.NullString)
            ' Entering the state sets the current-state field, so the next call takes the Else
            ' branch and the caller's loop stops.
            RtsEnter_RECEIVING_TDP_REPORTS()
            RetValue = True
        Else
            RetValue = False
        End If
    End Sub

    ''' <summary>
    ''' The order matters: the simulation is initialised before the instance registers with its
    ''' class identifier, and the semaphore exists before it guards the first state assignment.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        SimSupport.SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimSupport.SimPrimitives.SimInitialize()
        CurrentTime = New SMSupport.Time()
        ' Registers the three shared callbacks; the framework passes the instance back to them as
        ' pInstance.
        SimSupport.SimPrimitives.RtsNotifySynchronous(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyEnum_CLASS_CREATED,
                                        "64873bd8-958e-455c-a972-6c44f6a49391",
                                        0, SimSupport.SimPrimitives.NullString,
                                        AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)
        SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsCurrent_S_SCI_TDS_Receive_TDP = RtsS_SCI_TDS_Receive_TDP_States.RtsS_SCI_TDS_Receive_TDP_States_NotIn_S_SCI_TDS_Receive_TDP
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub

    Public Sub SMGTerminate()
        SimSupport.SimPrimitives.RtsUnregister(Me)
    End Sub

    ''' <summary>
    ''' Appends the state identifier with a trailing "|" so the Contains test matches whole entries,
    ''' and only once per change-event round. The notification and the SimCore call come before the
    ''' field is set.
    ''' </summary>
    Private Sub RtsEnter_RECEIVING_TDP_REPORTS()
        If (OperatedStates.Contains("83cfea36-2d55-400e-9348-e63b6712cafa|") = False) Then
            OperatedStates += "83cfea36-2d55-400e-9348-e63b6712cafa|"
        End If
        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyEnum_ENTER_STATE,
                             "83cfea36-2d55-400e-9348-e63b6712cafa",
                             0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("83cfea36-2d55-400e-9348-e63b6712cafa", "RECEIVING_TDP_REPORTS")
        RtsCurrent_S_SCI_TDS_Receive_TDP = RtsS_SCI_TDS_Receive_TDP_States.RtsS_SCI_TDS_Receive_TDP_States_RECEIVING_TDP_REPORTS
    End Sub
    ''' <summary>
    ''' Acts only when the machine is in the working state, and leaves the current-state field
    ''' unchanged.
    ''' </summary>
    Private Sub RtsExit_RECEIVING_TDP_REPORTS()
        If (RtsCurrent_S_SCI_TDS_Receive_TDP = RtsS_SCI_TDS_Receive_TDP_States.RtsS_SCI_TDS_Receive_TDP_States_RECEIVING_TDP_REPORTS) Then
            SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyEnum_EXIT_STATE,
                                 "83cfea36-2d55-400e-9348-e63b6712cafa",
                                 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_RECEIVING_TDP_REPORTS()
        End If
    End Sub
    ''' <summary>
    ''' The body is empty, so no event is accepted and RetValue keeps whatever the caller passed.
    ''' </summary>
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer,
                                      ByRef TheEvent As String,
                                      ByRef Params As SimSupport.SimStringArray,
                                      ByRef pInstance As S_SCI_TDS_Receive_TDP)

    End Sub

    ''' <summary>
    ''' Ret is 0 unless a converter branch runs, so the "$" names report 0 while they fill Value
    ''' directly.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer,
                                            ByRef Name As String,
                                            ByRef Value As String,
                                            ByVal buflen As Integer,
                                            ByRef pInstance As S_SCI_TDS_Receive_TDP)
        Dim Ret As Integer = 0
        If (Name = "RtsCurrent_S_SCI_TDS_Receive_TDP") Then
            Ret = SMSupport.TypeConverterBase.ConvertToString(Value,
                                            pInstance.RtsCurrent_S_SCI_TDS_Receive_TDP,
                                            "RtsS_SCI_TDS_Receive_TDP_States")
        End If
        If (Name = "RtsBusy") Then
            Ret = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If (Name = "RtsCurrent_S_SCI_TDS_Receive_TDP") Then
            Ret = SMSupport.TypeConverterBase.ConvertToString(Value,
                                            pInstance.RtsCurrent_S_SCI_TDS_Receive_TDP,
                                            "RtsS_SCI_TDS_Receive_TDP_States")
        End If
        If (Name = "RtsBusy") Then
            Ret = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        End If
        If (Name = "$ClassID") Then
            Value = "64873bd8-958e-455c-a972-6c44f6a49391"
        End If
        If (Name = "$Model") Then
            Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        End If
        ' The result is the count followed by "|"-prefixed names, for example
        ' "4|RtsCurrent_S_SCI_TDS_Receive_TDP|RtsBusy|RtsCurrent_S_SCI_TDS_Receive_TDP|RtsBusy".
        If (Name = "$AttributeNames") Then
            Value = "4"
            Value += "|RtsCurrent_S_SCI_TDS_Receive_TDP"
            Value += "|RtsBusy"
            Value += "|RtsCurrent_S_SCI_TDS_Receive_TDP"
            Value += "|RtsBusy"
        End If
        RetValue = Ret

    End Sub

    ''' <summary>
    ''' Writes the parsed Value straight into the field, without enter or exit notifications. An
    ''' unknown Name leaves the instance untouched and returns 0.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer,
                                            ByRef Name As String,
                                            ByRef Value As String,
                                            ByRef pInstance As S_SCI_TDS_Receive_TDP)
        Dim Ret As Integer = 0

        If (Name = "RtsCurrent_S_SCI_TDS_Receive_TDP") Then
            Ret = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_S_SCI_TDS_Receive_TDP,
                                              Value, "RtsS_SCI_TDS_Receive_TDP_States", GetType(RtsS_SCI_TDS_Receive_TDP_States))
        End If
        If (Name = "RtsBusy") Then
            Ret = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy,
                                              Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))
        End If
        RetValue = Ret

    End Sub

    ''' <summary>
    ''' Handles the report under RtsBusy. If it arrives while the machine is still not entered, the
    ''' handler returns False and the report produces no output, while the following loop still
    ''' enters the working state.
    ''' </summary>
    Public Sub RtsMsg_TDP_Status(ReportedStateOfPassing As StateOfPassing,
                                 ReportedDirectionOfPassing As DirectionOfPassing)
        Dim RetValue As Boolean = False
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsMsg_TDP_Status_In_S_SCI_TDS_Receive_TDP(RetValue,
                                                   ReportedStateOfPassing,
                                                   ReportedDirectionOfPassing)
        ' This forces at least one run-to-completion pass, whether or not the handler consumed the
        ' report.
        RetValue = True
        While (RetValue = True)
            RtsRunToCompletion(RetValue)
        End While
        SMSupport.RtsBase.RtsUnlock(RtsBusy)
    End Sub
    ''' <summary>
    ''' Acts only in the working state. NotPassed and Disturbed ignore the reported direction and
    ''' always publish "without indicated direction". Passed maps each of three directions to its
    ''' string. Example: Passed with ReferenceDirection publishes "passed" and "reference
    ''' direction", then the pulse. Any other combination falls through to RetValue False with no
    ''' output.
    ''' </summary>
    Private Sub RtsMsg_TDP_Status_In_S_SCI_TDS_Receive_TDP(ByRef RetValue As Boolean,
                                                           ReportedStateOfPassing As StateOfPassing,
                                                           ReportedDirectionOfPassing As DirectionOfPassing)
        If (RtsCurrent_S_SCI_TDS_Receive_TDP = RtsS_SCI_TDS_Receive_TDP_States.RtsS_SCI_TDS_Receive_TDP_States_RECEIVING_TDP_REPORTS) Then
            If (ReportedStateOfPassing = StateOfPassing.NotPassed) Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyEnum_TRANSITION,
                                     "1b843d7f-e2ab-4b11-9013-a51c599ee471",
                                     0, SimSupport.SimPrimitives.NullString)
                d64out_TDP_Status.SetValue("not passed")
                d64out_TDP_Direction.SetValue("without indicated direction")
                ' The pulse is written last, after both string ports have their new values.
                t64out_TDP_Status.SetValue(CType(True, EULYNX_Profile.Data_Types.PulsedOut))
                RetValue = True
                Exit Sub
            ElseIf (ReportedStateOfPassing = StateOfPassing.Disturbed) Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyEnum_TRANSITION,
                                     "ec9d83bb-9763-4210-8bd5-1264be644744",
                                     0, SimSupport.SimPrimitives.NullString)
                d64out_TDP_Status.SetValue("disturbed")
                d64out_TDP_Direction.SetValue("without indicated direction")
                t64out_TDP_Status.SetValue(CType(True, EULYNX_Profile.Data_Types.PulsedOut))
                RetValue = True
                Exit Sub
            ElseIf (ReportedStateOfPassing = StateOfPassing.Passed And
                ReportedDirectionOfPassing = DirectionOfPassing.WithoutIndicatedDirection) Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyEnum_TRANSITION,
                                     "aee00898-0dcf-4f74-a490-e2defd7b8a68",
                                     0, SimSupport.SimPrimitives.NullString)
                d64out_TDP_Status.SetValue("passed")
                d64out_TDP_Direction.SetValue("without indicated direction")
                t64out_TDP_Status.SetValue(CType(True, EULYNX_Profile.Data_Types.PulsedOut))
                RetValue = True
                Exit Sub
            ElseIf (ReportedStateOfPassing = StateOfPassing.Passed And
                ReportedDirectionOfPassing = DirectionOfPassing.AgainstRefernceDirection) Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyEnum_TRANSITION,
                                     "4e26deb0-762b-4818-8a12-af89d6785774",
                                     0, SimSupport.SimPrimitives.NullString)
                d64out_TDP_Status.SetValue("passed")
                d64out_TDP_Direction.SetValue("against reference direction")
                t64out_TDP_Status.SetValue(CType(True, EULYNX_Profile.Data_Types.PulsedOut))
                RetValue = True
                Exit Sub
            ElseIf (ReportedStateOfPassing = StateOfPassing.Passed And
                ReportedDirectionOfPassing = DirectionOfPassing.ReferenceDirection) Then
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.RtsNotifyEnum_TRANSITION,
                                     "dfbe8c2e-1635-4c65-a040-818f68479440",
                                     0, SimSupport.SimPrimitives.NullString)
                d64out_TDP_Status.SetValue("passed")
                d64out_TDP_Direction.SetValue("reference direction")
                t64out_TDP_Status.SetValue(CType(True, EULYNX_Profile.Data_Types.PulsedOut))
                RetValue = True
                Exit Sub
            End If
        End If
        ' Reached when the machine is not in the working state or no branch matched.
        RetValue = False
    End Sub

    ''' <summary>
    ''' Only records the state identifier as operated in this round.
    ''' </summary>
    Private Sub RtsExitSSOf_RECEIVING_TDP_REPORTS()
        If (OperatedStates.Contains("83cfea36-2d55-400e-9348-e63b6712cafa|") = False) Then
            OperatedStates += "83cfea36-2d55-400e-9348-e63b6712cafa|"
        End If
    End Sub

    ''' <summary>
    ''' Stores the framework's time and asks for the next step 10000.0 later, converted to a
    ''' Duration, on every call.
    ''' </summary>
    Public Sub SMStep(NewCurrentTime As SMSupport.Time,
                      ByRef TTL As SMSupport.Duration)
        Dim TTLSpec As SMSupport.Duration = CType(10000.0, SMSupport.Duration)

        CurrentTime = NewCurrentTime
        TTL = TTLSpec
    End Sub

    ''' <summary>
    ''' The parameter shadows the CurrentTime field; SMStep is what updates the field. The order is:
    ''' initial completion once, queued messages, time and TTL, then change events.
    ''' </summary>
    Public Sub SMQueueStep(CurrentTime As SMSupport.Time,
                           ByRef TTL As SMSupport.Duration)
        ' SMStarted keeps the initial run-to-completion to the first step only.
        If (SMStarted = False) Then
            Dim RetValue As Boolean = True
            While (RetValue = True)
                RtsRunToCompletion(RetValue)
            End While
            SMStarted = True
        End If
        ' Each message goes to DispatchOne with this instance as target.
        GetQueue().DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub

    ''' <summary>
    ''' Clears the operated-state list to start a new change-event round, makes one completion pass
    ''' with change events active, then keeps masking P52in on and off for as long as its Decrement
    ''' reports True.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim RetValue As Boolean = False
        OperatedStates = ""
        RtsRunToCompletion(RetValue, True)
        While (DecrementInPorts() = True)
            MaskInPorts(True)
            MaskInPorts(False)
        End While
    End Sub
    ''' <summary>
    ''' Returns True only when change events are active, ThisState has no "|"-terminated entry in
    ''' OperatedStates, and the expression holds. Example: with OperatedStates "X|" and ThisState
    ''' "X", the result is False.
    ''' </summary>
    Private Function SenseTrigger(ExprValue As Boolean, ChangeEventActive As Boolean, ThisState As String) As Boolean
        Dim RetValue As Boolean = False
        If (ChangeEventActive = True) Then
            If (OperatedStates.Contains(ThisState + "|") = False) Then
                If (ExprValue = True) Then
                    RetValue = True
                End If
            End If
        End If
        Return RetValue
    End Function
    ''' <summary>
    ''' A rising-edge test: True only when ExprValue is True and LastExprValue is False.
    ''' </summary>
    Public Function EvalTrigger(ExprValue As Boolean, LastExprValue As Boolean) As Boolean
        Dim RetValue As Boolean = False
        If (ExprValue And (Not LastExprValue)) Then
            RetValue = True
        End If
        Return RetValue
    End Function

    ''' <summary>
    ''' ORs together the Decrement results of the input ports, and P52in is the only one.
    ''' </summary>
    Public Function DecrementInPorts() As Boolean
        Dim RetValue As Boolean = False
        RetValue = RetValue Or P52in.Decrement()
        Return RetValue
    End Function
    Public Sub MaskInPorts(ByVal What As Boolean)
        P52in.Mask(What)
    End Sub

    ''' <summary>
    ''' Casts the target to this class, so any other SMQueued type throws InvalidCastException. It
    ''' records the sender before handling and routes id 32 to the TDP status handler; other ids are
    ''' ignored.
    ''' </summary>
    Protected Class S_SCI_TDS_Receive_TDPSMQueue
        Inherits SMSupport.SMQueue
        Public Overrides Sub DispatchOne(Target As SMSupport.SMQueued, Msg As SMSupport.SMMessage)
            Dim M As S_SCI_TDS_Receive_TDP = Target
            M.Sender = Msg.GetSender()
            Select Case Msg.GetId()
                Case 32
                    Dim MyMsg As Msg_TDP_Status = Msg
                    M.RtsMsg_TDP_Status(MyMsg.ReportedStateOfPassing,
                                        MyMsg.ReportedDirectionOfPassing)
            End Select
        End Sub
    End Class
    ''' <summary>
    ''' Holds "|"-terminated state identifiers entered or exited since the last RunChangeEvents
    ''' cleared it.
    ''' </summary>
    Private OperatedStates As String = ""
    ''' <summary>
    ''' False until the first SMQueueStep has run the initial completion.
    ''' </summary>
    Private SMStarted As Boolean
    Private CurrentTime As SMSupport.Time
    Private Const TickDivider As Single = 0.05F
    ''' <summary>
    ''' Set by DispatchOne before each message is handled.
    ''' </summary>
    Protected Sender As Object
    ''' <summary>
    ''' Each instance owns its queue, created along with the instance.
    ''' </summary>
    Private TheQueue As S_SCI_TDS_Receive_TDPSMQueue = New S_SCI_TDS_Receive_TDPSMQueue()
    Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMQueued.GetQueue
        Return TheQueue
    End Function
    ''' <summary>
    ''' Receives the state name each time the working state is entered.
    ''' </summary>
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' The only input port that RunChangeEvents decrements and masks.
    ''' </summary>
    Protected P52in As SySimFWK.OInputPort(Of SCI_TDS_TDP)
    ''' <summary>
    ''' Receives one of "not passed", "disturbed" or "passed".
    ''' </summary>
    Protected d64out_TDP_Status As SySimFWK.OOutputPort(Of String)
    Protected d64out_TDP_Direction As SySimFWK.OOutputPort(Of String)
    ''' <summary>
    ''' Set to True after both string ports are updated for an accepted report.
    ''' </summary>
    Protected t64out_TDP_Status As SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
    Public Class TypeConverter
        Inherits SMSupport.TypeConverterBase
    End Class
End Class
End Namespace
