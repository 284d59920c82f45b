' Turns each rising edge on the T33in_FC_U input port into a Request_FC_U command from an internal
' source and sends it on p90out. SMGInitialize must run first: it registers this instance with the
' simulation support layer and puts the machine in the NotIn state. On the first SMQueueStep,
' RtsRunToCompletion is called repeatedly until no transition fires, which enters
' RECEIVING_COMMANDS_FROM_INTERNAL. After that, each step dispatches queued messages, updates the
' time and runs RunChangeEvents. RunChangeEvents compares the port's latched value with the
' previous sample and replays buffered pulses, setting ChgFlg1 so that a run-to-completion pass
' sends a request.
Namespace Simulation_Package
<System.ComponentModel.ToolboxItem(False)> Public Class F_Handle_Internal_FC_U_Command
    Implements SMSupport.SMQueued


#Region " State variables Declaration "
    ''' <summary>
    ''' NotIn is the starting pseudo-state, and the machine leaves it at once for
    ''' RECEIVING_COMMANDS_FROM_INTERNAL on its first pass.
    ''' </summary>
    Enum RtsF_Handle_Internal_FC_U_Command_States
        RtsF_Handle_Internal_FC_U_Command_States_RECEIVING_COMMANDS_FROM_INTERNAL
        RtsF_Handle_Internal_FC_U_Command_States_NotIn_F_Handle_Internal_FC_U_Command
    End Enum

    ''' <summary>
    ''' Set under the RtsBusy lock during initialization, driven by RtsRunToCompletion, and readable
    ''' and writable by name through the attribute methods.
    ''' </summary>
    Dim RtsCurrent_F_Handle_Internal_FC_U_Command As RtsF_Handle_Internal_FC_U_Command_States
    Private RtsBusy As SMSupport.RtsSemaphore          'To ensure run-to-completion semantics

    ''' <summary>
    ''' Port value from the previous RunChangeEvents sample, so a True level that lasts across
    ''' several steps is reported only once.
    ''' </summary>
    Dim ChgFlgLast1 As Boolean
    ''' <summary>
    ''' Pending change-event flag for the port: it is set by EvalTrigger or by the replay loop,
    ''' cleared when a request is sent, and forced False at the end of each RunChangeEvents.
    ''' </summary>
    Dim ChgFlg1 As Boolean

#End Region


#Region " Time handling utilities "
    Const TickDivider As Single = 0.05
    Dim CurrentTime As SMSupport.Time

#End Region

#Region " State machine's procedures declarations "

    ''' <summary>
    ''' Pipe-terminated list of state ids entered or exited in the current pass, for example "id|".
    ''' SenseTrigger will not fire for a state listed here.
    ''' </summary>
    Dim OperatedStates As String = ""

    ''' <summary>
    ''' Performs at most one transition from the current state and reports through RetValue whether
    ''' it happened, so callers can loop until it settles. With ChangeEventsActive False, only the
    ''' NotIn transition can fire.
    ''' </summary>
    Private Sub RtsRunToCompletion(ByRef RetValue As Boolean, Optional ByVal ChangeEventsActive As Boolean = False)
        Dim ThisState As String = vbNullString

        Select Case RtsCurrent_F_Handle_Internal_FC_U_Command

            Case RtsF_Handle_Internal_FC_U_Command_States.RtsF_Handle_Internal_FC_U_Command_States_RECEIVING_COMMANDS_FROM_INTERNAL
                ThisState = "b8f3b858-0903-417c-bdff-d406e822fb80"
                If SenseTrigger(ChgFlg1, ChangeEventsActive, ThisState) Then
                    SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionExecuted, "110ef124-f7ab-4343-9b37-d258db56853e", 0, SimSupport.SimPrimitives.NullString)
                    p90out.SendEvent(New Request_FC_U(SourceOfCommand.Internal))
                    ' Clearing the flag consumes the edge, so a later pass in the same step cannot
                    ' send a second request for it.
                    ChgFlg1 = False
                    RetValue = True
                    Exit Sub
                End If


            ' Initial transition. When RetValue is True, the startup loop calls again; the next
            ' call returns False because RECEIVING needs ChangeEventsActive to be True.
            Case RtsF_Handle_Internal_FC_U_Command_States.RtsF_Handle_Internal_FC_U_Command_States_NotIn_F_Handle_Internal_FC_U_Command
                ThisState = "542724b3-51cf-46b4-8254-59b1e1c7a00d"
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EnterState, "542724b3-51cf-46b4-8254-59b1e1c7a00d", 0, SimSupport.SimPrimitives.NullString)
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ExitState, "542724b3-51cf-46b4-8254-59b1e1c7a00d", 0, SimSupport.SimPrimitives.NullString)
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ActionExecuted, "54db42bd-69fe-477e-874e-e0336f9e0213", 0, SimSupport.SimPrimitives.NullString)
                RtsEnter_RECEIVING_COMMANDS_FROM_INTERNAL()
                RetValue = True
                Exit Sub


            Case Else
        End Select

        ' Reached when no transition fired, and this is what ends the startup loop in SMQueueStep.
        RetValue = False

    End Sub

#End Region

#Region " SMG Initialization & termination code "

    ''' <summary>
    ''' Must be called before any step, because it creates RtsBusy and sets the initial state. The
    ''' synchronous notify hands the inject, get and set delegates to the simulation layer.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)


        'Register model/instance for visualization, debugging,etc.
        SimSupport.SimPrimitives.SimSetModelId("72b7a6a5-4c11-4047-95fc-1c6bb5e49aba")

        'Register model/instance for dynamic visualization, debugging,etc
        SimSupport.SimPrimitives.SimInitialize()

        CurrentTime = New SMSupport.Time

        'State Variables initialization:
        'Call notify now in order to avoid blocking of SMG initialization
        SimSupport.SimPrimitives.RtsNotifySynchronous(Me, SimSupport.SimPrimitives.NotifyEnum.InjectEvent, "54a2c9fb-18cd-4852-86d8-549503b35c3f", 0, SimSupport.SimPrimitives.NullString, New SimSupport.SimPrimitives.DInjectEvent(AddressOf RtsInjectEvent), New SimSupport.SimPrimitives.DGetAttribute(AddressOf RtsGetAttributeValue), New SimSupport.SimPrimitives.DSetAttribute(AddressOf RtsSetAttributeValue))

        SMSupport.RtsBase.RtsCreateSemaphore(RtsBusy)
        SMSupport.RtsBase.RtsLock(RtsBusy)
        RtsCurrent_F_Handle_Internal_FC_U_Command = RtsF_Handle_Internal_FC_U_Command_States.RtsF_Handle_Internal_FC_U_Command_States_NotIn_F_Handle_Internal_FC_U_Command
        SMSupport.RtsBase.RtsUnlock(RtsBusy)

    End Sub

    Public Sub SMGTerminate()

        SimSupport.SimPrimitives.RtsUnregister(Me)

    End Sub
#End Region


    ''' <summary>
    ''' Records the state in OperatedStates, appending it only if absent, then notifies the
    ''' simulation layer and SimCore. The current state is assigned last.
    ''' </summary>
    Private Sub RtsEnter_RECEIVING_COMMANDS_FROM_INTERNAL()

        If OperatedStates Like "*b8f3b858-0903-417c-bdff-d406e822fb80|*" = False Then OperatedStates &= "b8f3b858-0903-417c-bdff-d406e822fb80|"

        SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.EnterState, "b8f3b858-0903-417c-bdff-d406e822fb80", 0, SimSupport.SimPrimitives.NullString)

        SimCore.EnterState("b8f3b858-0903-417c-bdff-d406e822fb80", "RECEIVING_COMMANDS_FROM_INTERNAL")


        RtsCurrent_F_Handle_Internal_FC_U_Command = RtsF_Handle_Internal_FC_U_Command_States.RtsF_Handle_Internal_FC_U_Command_States_RECEIVING_COMMANDS_FROM_INTERNAL
    End Sub

    ''' <summary>
    ''' Acts only when the machine is currently in RECEIVING_COMMANDS_FROM_INTERNAL. In any other
    ''' state it does nothing.
    ''' </summary>
    Private Sub RtsExit_RECEIVING_COMMANDS_FROM_INTERNAL()

        Select Case RtsCurrent_F_Handle_Internal_FC_U_Command


            Case RtsF_Handle_Internal_FC_U_Command_States.RtsF_Handle_Internal_FC_U_Command_States_RECEIVING_COMMANDS_FROM_INTERNAL
                SimSupport.SimPrimitives.RtsNotify(Me, SimSupport.SimPrimitives.NotifyEnum.ExitState, "b8f3b858-0903-417c-bdff-d406e822fb80", 0, SimSupport.SimPrimitives.NullString)
                RtsExitSSOf_RECEIVING_COMMANDS_FROM_INTERNAL()
                Exit Sub

            Case Else
        End Select


    End Sub

#Region " Input events handling "

    Private Shared Sub RtsInjectEvent(ByRef RetValue As Integer, ByRef TheEvent As String, ByRef Params As SimSupport.SimStringArray, ByRef pInstance As F_Handle_Internal_FC_U_Command)

    End Sub

#End Region


#Region " Get and Set attributes related methods "

    ''' <summary>
    ''' Result stays 0 for unknown names. The $ClassID, $Model and $AttributeNames queries fill
    ''' Value but leave the return code at 0.
    ''' </summary>
    Private Shared Sub RtsGetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByVal buflen As Integer, ByRef pInstance As F_Handle_Internal_FC_U_Command)
        Dim Result As Integer = 0 'INVALID_ATTRIBUTE
        If Name = "RtsCurrent_F_Handle_Internal_FC_U_Command" Then Result = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Handle_Internal_FC_U_Command, "RtsF_Handle_Internal_FC_U_Command_States")
        If Name = "RtsBusy" Then Result = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        If Name = "RtsCurrent_F_Handle_Internal_FC_U_Command" Then Result = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsCurrent_F_Handle_Internal_FC_U_Command, "RtsF_Handle_Internal_FC_U_Command_States")
        If Name = "RtsBusy" Then Result = SMSupport.TypeConverterBase.ConvertToString(Value, pInstance.RtsBusy, "SMSupport.RtsSemaphore")
        If Name = "$ClassID" Then Value = "54a2c9fb-18cd-4852-86d8-549503b35c3f"
        If Name = "$Model" Then Value = "72b7a6a5-4c11-4047-95fc-1c6bb5e49aba"
        If Name = "$AttributeNames" Then
            Value = "4"
            Value &= "|RtsCurrent_F_Handle_Internal_FC_U_Command"
            Value &= "|RtsBusy"
            Value &= "|RtsCurrent_F_Handle_Internal_FC_U_Command"
            Value &= "|RtsBusy"
        End If
        RetValue = Result
    End Sub

    ''' <summary>
    ''' Only the current state and RtsBusy can be written. Any other name returns 0, and for those
    ''' two the return code comes from the converter.
    ''' </summary>
    Private Shared Sub RtsSetAttributeValue(ByRef RetValue As Integer, ByRef Name As String, ByRef Value As String, ByRef pInstance As F_Handle_Internal_FC_U_Command)
        RetValue = 0 'INVALID_ATTRIBUTE

        If Name = "RtsCurrent_F_Handle_Internal_FC_U_Command" Then RetValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsCurrent_F_Handle_Internal_FC_U_Command, Value, "RtsF_Handle_Internal_FC_U_Command_States", GetType(RtsF_Handle_Internal_FC_U_Command_States))
        If Name = "RtsBusy" Then RetValue = SMSupport.TypeConverterBase.ConvertFromString(pInstance.RtsBusy, Value, "SMSupport.RtsSemaphore", GetType(SMSupport.RtsSemaphore))

    End Sub

#End Region


    Private Sub RtsExitSSOf_RECEIVING_COMMANDS_FROM_INTERNAL()

        If OperatedStates Like "*b8f3b858-0903-417c-bdff-d406e822fb80|*" = False Then OperatedStates &= "b8f3b858-0903-417c-bdff-d406e822fb80|"

    End Sub


#Region " Implementation of the abstracted state machine " ' ------------------------------

    ''' <summary>
    ''' Only records the new time. It returns a fixed TTL of 10000 whatever the input.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        Dim RetTTL As SMSupport.Duration = 10000

        CurrentTime = NewCurrentTime

        TTL = RetTTL
    End Sub


    Dim SMStarted As Boolean
    Protected Sender As Object

    ''' <summary>
    ''' The order is: the startup loop runs once, then queued messages are dispatched, then the time
    ''' is updated, and change events are evaluated last.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)

        If Not SMStarted Then
            Dim found As Boolean = True
            While found
                ' First run after invokation at time 0+
                RtsRunToCompletion(found)
            End While
            SMStarted = True
        End If

        'Dispatch only if the state machine is not active
        GetQueue.DispatchAllExisting(Me)

        SMStep(CurrentTime, TTL)

        RunChangeEvents()

    End Sub

    ''' <summary>
    ''' Example: if the previous sample was False and the latched value is True, ChgFlg1 becomes
    ''' True and the pass sends one request. On the next step, with the value still True,
    ''' EvalTrigger gives False and nothing is sent.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim ChangeEventsActive As Boolean = False

        'Sense port values for input ports involved in change events defined in parent and state(s)
        Dim x1 As Boolean = T33in_FC_U.GetLatchedValue()
        ChgFlg1 = EvalTrigger(x1, ChgFlgLast1)


        ' Cleared so that ids recorded in earlier passes do not stop SenseTrigger.
        OperatedStates = ""

        RtsRunToCompletion(ChangeEventsActive, True)

        ' Saved after the pass, so the next step compares against this sample.
        ChgFlgLast1 = x1


        ' Repeats while the port's Decrement reports buffered values. Each round reads a masked
        ' pre-value and an unmasked post-value, so pulses that arrived within one step are each
        ' replayed.
        While DecrementInPorts()

            'First branch of evaluation: pre-post value of port change
            MaskInPorts(True)
            'Sample pre-value
            Dim preVal1 As Boolean = T33in_FC_U.GetLatchedValue()
            MaskInPorts(False)
            'Sample post-value (immediate)
            Dim postVal1 As Boolean = T33in_FC_U.GetLatchedValue()
            ' A further request is sent whenever the port shows a False to True change between
            ' pre-value and post-value.
            If (postVal1 And Not preVal1) = True Then
                ChgFlg1 = True
                OperatedStates = ""
                RtsRunToCompletion(ChangeEventsActive, True)
            End If
        End While

        ' Ensures no pending flag carries over into the next step.
        ChgFlg1 = False

    End Sub

    ''' <summary>
    ''' Fires only when all three hold: change events are active, the state is not in
    ''' OperatedStates, and the expression is True.
    ''' </summary>
    Private Function SenseTrigger(ByVal ExprValue As Boolean, ByVal ChangeEventActive As Boolean, ByVal ThisState As String) As Boolean

        Dim Sensing As Boolean = False

        If ChangeEventActive Then
            If Not (OperatedStates Like "*" & ThisState & "|*") Then
                If ExprValue = True Then
                    Sensing = True
                End If
            End If
        End If

        Return Sensing
    End Function

    ''' <summary>
    ''' Detects a rising edge. It returns True only for ExprValue True with LastExprValue False.
    ''' </summary>
    Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean

        Dim Trigger As Boolean = False
        If (ExprValue And Not LastExprValue) = True Then
            Trigger = True
        End If


        Return Trigger
    End Function

    ''' <summary>
    ''' Or-combines the Decrement results of the input ports, of which there is only T33in_FC_U
    ''' here. The caller's loop stops once this returns False.
    ''' </summary>
    Function DecrementInPorts() As Boolean
        Dim FoundAtLeastOne As Boolean = False

        FoundAtLeastOne = FoundAtLeastOne Or T33in_FC_U.Decrement()

        Return FoundAtLeastOne
    End Function

    Sub MaskInPorts(ByVal What As Boolean)
        T33in_FC_U.Mask(What)
    End Sub

#End Region

#Region " Methods for input queues management "

    Public Overridable Function GetQueue() As SMSupport.SMQueue Implements SMSupport.SMQueued.GetQueue
        Return TheQueue
    End Function

    ''' <summary>
    ''' Each instance owns its own queue, which GetQueue returns for dispatch.
    ''' </summary>
    Private TheQueue As New F_Handle_Internal_FC_U_CommandSMQueue


    'Core State Machine Queue definition

    Protected Class F_Handle_Internal_FC_U_CommandSMQueue
        Inherits SMSupport.SMQueue

        ''' <summary>
        ''' Records the message's sender. The Select Case has no branches, so every message id is
        ''' then ignored.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMSupport.SMQueued, ByVal Msg As SMSupport.SMMessage)

            Dim TargetPtr As F_Handle_Internal_FC_U_Command = Target

            TargetPtr.Sender = Msg.GetSender

            Select Case Msg.GetId

            End Select

        End Sub
    End Class
#End Region

#Region " OSim Core Binding "
    ''' <summary>
    ''' SimCore receives the state-entry notifications, p90out carries the outgoing requests, and
    ''' T33in_FC_U supplies the latched pulses that RunChangeEvents samples.
    ''' </summary>
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    Protected p90out As SySimFWK.OOutputPort(Of Request_Commands)
    Protected T33in_FC_U As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

#End Region

#Region "TypeConverter Class"
    Class TypeConverter : Inherits SMSupport.TypeConverterBase
    End Class
#End Region

End Class
End Namespace
