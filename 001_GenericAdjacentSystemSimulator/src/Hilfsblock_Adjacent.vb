' Runs a two-state machine (not yet entered, then one atomic state) that relays rising edges on
' two pulsed input ports as events on the opposite inout port. A rising edge on T2in sends
' Prim_Status_Report_Completed on p1inout, and a rising edge on T1in sends
' Sec_Status_Report_Completed on p2inout. SMGInitialize must run first to register with the
' simulation support and set the not-entered state. Each SMQueueStep then dispatches queued
' messages, advances time and calls RunChangeEvents; on its first call it also enters the atomic
' state. RunChangeEvents and RtsRunToCompletion share the ChgFlg flags and OperatedStates, which
' decide what each pass may send.
Imports SMSupport
<System.ComponentModel.ToolboxItem(False)>
Public Class Hilfsblock_Adjacent
    Implements SMQueued
    ''' <summary>
    ''' The enum's default value is Atomic_State, so SMGInitialize must set NotIn before the first
    ''' SMQueueStep or the initial entry is skipped.
    ''' </summary>
    Private RtsCurrent_Hilfsblock_Adjacent As RtsHilfsblock_Adjacent_States
    Private RtsBusy As RtsSemaphore
    ''' <summary>
    ''' Latched input value from the previous RunChangeEvents call; it is the baseline for
    ''' rising-edge detection. Suffix 2 pairs with T2in and p1inout, suffix 1 with T1in and p2inout.
    ''' </summary>
    Private ChgFlgLast2 As Boolean
    ''' <summary>
    ''' Rising-edge flag consumed and cleared by RtsRunToCompletion.
    ''' </summary>
    Private ChgFlg2 As Boolean
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private Const TickDivider As Single = 0.05
    Private CurrentTime As Time
    ''' <summary>
    ''' Pipe-terminated list of state ids acted on in the current pass; SenseTrigger will not fire
    ''' for a listed state, and RunChangeEvents clears the list before each pass.
    ''' </summary>
    Private OperatedStates As String = ""
    Private SMStarted As Boolean
    Protected Sender As Object
    Private TheQueue As Hilfsblock_AdjacentSMQueue = New Hilfsblock_AdjacentSMQueue
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    Protected p1inout As SySimFWK.OInputOutputPort(Of SCI_AdjS_Prim_Specific)
    Protected p2inout As SySimFWK.OInputOutputPort(Of SCI_AdjS_Sec_Specific)
    Protected T1in_Sec_Status_Report_Completed As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Protected T2in_Prim_Status_Report_Completed As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

    ''' <summary>
    ''' Takes at most one transition per call and reports it in RetValue, checking ChgFlg2, then
    ''' ChgFlg1, then the initial entry. If both inputs rose, RunChangeEvents' two calls send the
    ''' Prim event first and the Sec event second.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        If RtsCurrent_Hilfsblock_Adjacent = RtsHilfsblock_Adjacent_States.RtsHilfsblock_Adjacent_States_Atomic_State Then
            If SenseTrigger(ChgFlg2, ChangeEventsActive, "2e4906d0-ba92-4bc4-8605-efcd334eb0c7") Then
                SimSupport.SimPrimitives.RtsNotify(Me, DirectCast(SimSupport.SimPrimitives.NotifyEnum.CPxNotifyRaise, System.Enum), "6dbe5bd4-1966-4335-ba3f-7b9592021cae", 0, SimSupport.SimPrimitives.NullString)
                Me.p1inout.SendEvent(New Prim_Status_Report_Completed)
                ' Cleared before leaving so the next pass in the same step moves on to ChgFlg1
                ' instead of resending.
                ChgFlg2 = False
                RetValue = True
                Exit Sub
            End If
        End If
        If RtsCurrent_Hilfsblock_Adjacent = RtsHilfsblock_Adjacent_States.RtsHilfsblock_Adjacent_States_Atomic_State Then
            If SenseTrigger(ChgFlg1, ChangeEventsActive, "2e4906d0-ba92-4bc4-8605-efcd334eb0c7") Then
                SimSupport.SimPrimitives.RtsNotify(Me, DirectCast(SimSupport.SimPrimitives.NotifyEnum.CPxNotifyRaise, System.Enum), "b3253865-9951-4eb6-b304-826fe51fdd4e", 0, SimSupport.SimPrimitives.NullString)
                Me.p2inout.SendEvent(New Sec_Status_Report_Completed)
                ChgFlg1 = False
                RetValue = True
                Exit Sub
            End If
        End If
        ' Initial transition: marks the initial pseudostate entered and exited, raises the
        ' transition, then enters Atomic State.
        If RtsCurrent_Hilfsblock_Adjacent = RtsHilfsblock_Adjacent_States.RtsHilfsblock_Adjacent_States_NotIn_Hilfsblock_Adjacent Then
            SimSupport.SimPrimitives.RtsNotify(Me, DirectCast(SimSupport.SimPrimitives.NotifyEnum.CPxNotifyEnter, System.Enum), "8916f085-e40d-4e4f-b327-39b8eb1e503c", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, DirectCast(SimSupport.SimPrimitives.NotifyEnum.CPxNotifyExit, System.Enum), "8916f085-e40d-4e4f-b327-39b8eb1e503c", 0, SimSupport.SimPrimitives.NullString)
            SimSupport.SimPrimitives.RtsNotify(Me, DirectCast(SimSupport.SimPrimitives.NotifyEnum.CPxNotifyRaise, System.Enum), "77389364-0749-4510-bff0-1035f26160b3", 0, SimSupport.SimPrimitives.NullString)
            RtsEnter_Atomic_State()
            RetValue = True
        Else
            RetValue = False
        End If
    End Sub
    ''' <summary>
    ''' Sets the model id, registers the instance with its inject/get/set callbacks, then sets the
    ''' not-entered state.
    ''' </summary>
    Public Shadows Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        SimSupport.SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")
        SimSupport.SimPrimitives.SimInitialize()
        CurrentTime = New Time
        SimSupport.SimPrimitives.RtsNotifySynchronous(Me, DirectCast(SimSupport.SimPrimitives.NotifyEnum.CPxNotifyCreate, System.Enum), _
                                             "c76da22a-bcd0-41e7-a5a3-8e295dcbb07d", 0, SimSupport.SimPrimitives.NullString, _
                                             AddressOf RtsInjectEvent, AddressOf RtsGetAttributeValue, AddressOf RtsSetAttributeValue)

        RtsBase.RtsCreateSemaphore(RtsBusy)
        ' The state write is done while holding RtsBusy.
        RtsBase.RtsLock(RtsBusy)
        RtsCurrent_Hilfsblock_Adjacent = RtsHilfsblock_Adjacent_States.RtsHilfsblock_Adjacent_States_NotIn_Hilfsblock_Adjacent
        RtsBase.RtsUnlock(RtsBusy)
    End Sub
    Public Shadows Sub SMGTerminate()
        SimSupport.SimPrimitives.RtsUnregister(Me)

    End Sub
    Public Enum RtsHilfsblock_Adjacent_States
        RtsHilfsblock_Adjacent_States_Atomic_State
        RtsHilfsblock_Adjacent_States_NotIn_Hilfsblock_Adjacent
    End Enum
    ''' <summary>
    ''' Records the state as operated, notifies entry, reports it to SimCore by id and name, then
    ''' sets the current state.
    ''' </summary>
    Private Sub RtsEnter_Atomic_State()
        If Not OperatedStates.Contains("2e4906d0-ba92-4bc4-8605-efcd334eb0c7|") Then OperatedStates &= "2e4906d0-ba92-4bc4-8605-efcd334eb0c7|"
        SimSupport.SimPrimitives.RtsNotify(Me, DirectCast(SimSupport.SimPrimitives.NotifyEnum.CPxNotifyEnter, System.Enum), "2e4906d0-ba92-4bc4-8605-efcd334eb0c7", 0, SimSupport.SimPrimitives.NullString)
        SimCore.EnterState("2e4906d0-ba92-4bc4-8605-efcd334eb0c7", "Atomic State")
        RtsCurrent_Hilfsblock_Adjacent = RtsHilfsblock_Adjacent_States.RtsHilfsblock_Adjacent_States_Atomic_State
    End Sub
    Private Sub RtsExit_Atomic_State()
        If RtsCurrent_Hilfsblock_Adjacent = RtsHilfsblock_Adjacent_States.RtsHilfsblock_Adjacent_States_Atomic_State Then
            SimSupport.SimPrimitives.RtsNotify(Me, DirectCast(SimSupport.SimPrimitives.NotifyEnum.CPxNotifyExit, System.Enum), "2e4906d0-ba92-4bc4-8605-efcd334eb0c7", 0, SimSupport.SimPrimitives.NullString)
            RtsExitSSOf_Atomic_State()
        End If
    End Sub
    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As Hilfsblock_Adjacent)
    End Sub
    ''' <summary>
    ''' Answers name-based attribute queries by writing a string into Value. The $ClassID and $Model
    ''' queries return the ids used at registration. The $AttributeNames query returns a leading
    ''' count followed by pipe-separated names.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As Hilfsblock_Adjacent)
        Dim ConversionResult As Integer = 0
        If Name = "RtsCurrent_Hilfsblock_Adjacent" Then ConversionResult = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_Hilfsblock_Adjacent, "RtsHilfsblock_Adjacent_States")
        If Name = "RtsBusy" Then ConversionResult = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        If Name = "RtsCurrent_Hilfsblock_Adjacent" Then ConversionResult = TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_Hilfsblock_Adjacent, "RtsHilfsblock_Adjacent_States")
        If Name = "RtsBusy" Then ConversionResult = TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        If Name = "$ClassID" Then Value = "c76da22a-bcd0-41e7-a5a3-8e295dcbb07d"
        If Name = "$Model" Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        If Name = "$AttributeNames" Then
            Value = "4"
            Value = Value & "|RtsCurrent_Hilfsblock_Adjacent"
            Value = Value & "|RtsBusy"
            Value = Value & "|RtsCurrent_Hilfsblock_Adjacent"
            Value = Value & "|RtsBusy"
        End If
        RetValue = ConversionResult
    End Sub
    ''' <summary>
    ''' Parses Value into the named field; any other name leaves state unchanged and returns 0.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As Hilfsblock_Adjacent)
        Dim ConversionResult As Integer = 0
        If Name = "RtsCurrent_Hilfsblock_Adjacent" Then ConversionResult = TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_Hilfsblock_Adjacent, Value, "RtsHilfsblock_Adjacent_States", GetType(RtsHilfsblock_Adjacent_States))
        If Name = "RtsBusy" Then ConversionResult = TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(RtsSemaphore))
        RetValue = ConversionResult
    End Sub
    Private Sub RtsExitSSOf_Atomic_State()
        If Not OperatedStates.Contains("2e4906d0-ba92-4bc4-8605-efcd334eb0c7|") Then OperatedStates &= "2e4906d0-ba92-4bc4-8605-efcd334eb0c7|"
    End Sub
    ''' <summary>
    ''' Records the new time and asks for the next step within at most 10000 time units.
    ''' </summary>
    Public Shadows Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
        Dim MaxStepSize As Duration = 1.000000E+4
        CurrentTime = NewCurrentTime
        TTL = MaxStepSize
    End Sub
    ''' <summary>
    ''' On the first call, loops RtsRunToCompletion until no transition runs. With change events
    ''' off, this only enters Atomic State. Afterwards it dispatches queued messages, steps time and
    ''' evaluates change events.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        If Not SMStarted Then
            Dim Executed As Boolean = True
            While Executed
                RtsRunToCompletion(Executed, False)
            End While
            SMStarted = True
        End If
        GetQueue().DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub
    ''' <summary>
    ''' Example: T2in latched False last step and True now gives ChgFlg2 True, and the first pass
    ''' sends Prim_Status_Report_Completed. If T2in stays True next step, EvalTrigger(True, True) is
    ''' False, so nothing is resent.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim dummy As Boolean = False
        Dim CurrValue2 As Boolean = CBool(T2in_Prim_Status_Report_Completed.GetLatchedValue)
        ChgFlg2 = EvalTrigger(CurrValue2, ChgFlgLast2)
        Dim CurrValue1 As Boolean = CBool(T1in_Sec_Status_Report_Completed.GetLatchedValue)
        ChgFlg1 = EvalTrigger(CurrValue1, ChgFlgLast1)
        ' chgFlg eval'd in this step, kept for the loop below: the passes clear the flags
        Dim ChgFlgVal2 As Boolean = ChgFlg2
        Dim ChgFlgVal1 As Boolean = ChgFlg1
        ' The Atomic State id was listed on entry; clearing it lets SenseTrigger fire in this
        ' pass.
        OperatedStates = ""
        RtsRunToCompletion(dummy, True)
        RtsRunToCompletion(dummy, True)
        ' Stored after the passes so the next call compares against this step's values.
        ChgFlgLast2 = CurrValue2
        ChgFlgLast1 = CurrValue1

        ' Handles further pulses queued on the ports. Each round reads each port masked and
        ' unmasked, and treats a False-then-True pair as one more edge.
        While DecrementInPorts()
            MaskInPorts(True)
            Dim PrevValue2 As Boolean = CBool(T2in_Prim_Status_Report_Completed.GetLatchedValue)
            Dim PrevValue1 As Boolean = CBool(T1in_Sec_Status_Report_Completed.GetLatchedValue)
            MaskInPorts(False)
            Dim ChgValue2 As Boolean = CBool(T2in_Prim_Status_Report_Completed.GetLatchedValue)
            Dim ChgValue1 As Boolean = CBool(T1in_Sec_Status_Report_Completed.GetLatchedValue)

            ' Only an input that already rose this step can fire again here. Only its own flag is
            ' set, so the pass sends just its event.
            If ChgFlgVal2 And ChgValue2 And Not PrevValue2 Then
                ChgFlg2 = True
                ChgFlg1 = False
                OperatedStates = ""
                RtsRunToCompletion(dummy, True)
            End If
            If ChgFlgVal1 And ChgValue1 And Not PrevValue1 Then
                ChgFlg2 = False
                ChgFlg1 = True
                OperatedStates = ""
                RtsRunToCompletion(dummy, True)
            End If
        End While
        ' automatic reset
        ChgFlg2 = False
        ChgFlg1 = False
    End Sub
    ''' <summary>
    ''' Fires only when change events are active, the state is not already listed in OperatedStates,
    ''' and the flag is set; during the startup loop it never fires.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean
        Dim dummy As Boolean = False
        If ChangeEventActive And Not OperatedStates.Contains(ThisState & "|") Then
            If ExprValue Then dummy = True
        End If
        Return dummy
    End Function
    ''' <summary>
    ''' Rising edge: True only for the False-to-True case.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        Dim dummy As Boolean = False
        If ExprValue And Not LastExprValue Then dummy = True
        Return dummy
    End Function
    Public Function DecrementInPorts() As Boolean
        Dim dummy As Boolean = False
        ' Or (not OrElse) decrements both ports on every call, even when the first already
        ' returned True.
        dummy = dummy Or T1in_Sec_Status_Report_Completed.Decrement()
        dummy = dummy Or T2in_Prim_Status_Report_Completed.Decrement()
        Return dummy
    End Function
    Public Sub MaskInPorts(ByVal What As Boolean)
        T1in_Sec_Status_Report_Completed.Mask(What)
        T2in_Prim_Status_Report_Completed.Mask(What)
    End Sub
    Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMSupport.SMQueued.GetQueue
        Return Me.TheQueue
    End Function
    Protected Class Hilfsblock_AdjacentSMQueue
        Inherits SMQueue
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Casts the target and copies the message's sender into its Sender field.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)
            Dim SMGI As Hilfsblock_Adjacent = DirectCast(Target, Hilfsblock_Adjacent)
            SMGI.Sender = Msg.GetSender
            Dim MsgId As String = Msg.GetId
        End Sub
    End Class
    Public Class TypeConverter
        Inherits TypeConverterBase
        Public Sub New()
        End Sub
    End Class
End Class
