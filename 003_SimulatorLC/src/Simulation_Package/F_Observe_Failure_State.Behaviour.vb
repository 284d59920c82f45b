' Drives the state machine on each simulation step. On the first queued step it runs the start-up
' transitions to completion. It then dispatches queued messages, records the time and evaluates
' change events driven by the inputs. A change event is a rising edge of one of ten Boolean
' expressions over three latched inputs, and each edge sets a ChgFlg that RtsRunToCompletion reads
' through SenseTrigger. OperatedStates is shared with the Enter and Exit routines of the class and
' stops a state that was already entered or left in the current pass from being left again.
Imports System.Math
Imports SySimFWK
Imports SimSupport.SimPrimitives
Imports SMSupport
Namespace Simulation_Package
Partial Public Class F_Observe_Failure_State
    Implements SMQueued

    ''' <summary>
    ''' Stores the step time in the shared CurrentTime field and always reports a time-to-live of
    ''' 10000.0 to the caller; no state logic runs here.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
        Dim NewTTL As Duration = 10000.0
        CurrentTime = NewCurrentTime
        TTL = NewTTL
    End Sub

    ''' <summary>
    ''' The order matters: the start-up loop must place the machine in a state before queued
    ''' messages or change events are handled, and change events run last in the step.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        If Not SMStarted Then
            Dim RetValue As Boolean = True
            ' With change events off, SenseTrigger is always False, so only the untriggered
            ' initial transition can fire. From NotIn, the first call enters WAITING_FOR_BOOTING
            ' and returns True; the second call finds no trigger and returns False, so the loop
            ' ends after two calls.
            While RetValue
                RtsRunToCompletion(RetValue, False)
            End While
            ' Set only after the loop, so the start-up runs once per instance.
            SMStarted = True
        End If
        ' Runs after start-up and before SMStep; DispatchOne handles no message ids and only
        ' records the sender.
        GetQueue().DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub


    ''' <summary>
    ''' Pipe-terminated list of the state ids entered or exited since the last reset, in the form
    ''' "id1|id2|". SenseTrigger refuses any transition whose source id is already listed, which
    ''' keeps one pass from bouncing back through a state it has just left.
    ''' </summary>
    Private OperatedStates As String = ""
    ''' <summary>
    ''' Detects rising edges of the trigger expressions against their values from the previous call
    ''' and runs the machine with those edges. It then keeps servicing input port events, one
    ''' trigger at a time, until DecrementInPorts reports none left.
    ''' </summary>
    Public Sub RunChangeEvents()
        Dim RetValue As Boolean = False

        ' Expressions 10 and 1 watch the EfeS state string, 9/7 and 8/6 watch the LCPF state
        ' string, and 3/5 and 2/4 watch the LC failure Boolean; each transition owns its own flag,
        ' hence the identical pairs. EvalTrigger gives True only on a change from False to True:
        ' last False and now True gives True, while True twice in a row gives False.
        Dim Expr10 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING")
        ChgFlg10 = EvalTrigger(Expr10, ChgFlgLast10)
        Dim Expr9 As Boolean = (d74in_LCPF_Failure_State.GetLatchedValue() = "Failure present")
        ChgFlg9 = EvalTrigger(Expr9, ChgFlgLast9)
        Dim Expr7 As Boolean = (d74in_LCPF_Failure_State.GetLatchedValue() = "Failure present")
        ChgFlg7 = EvalTrigger(Expr7, ChgFlgLast7)
        Dim Expr8 As Boolean = (d74in_LCPF_Failure_State.GetLatchedValue() = "No failure present")
        ChgFlg8 = EvalTrigger(Expr8, ChgFlgLast8)
        Dim Expr6 As Boolean = (d74in_LCPF_Failure_State.GetLatchedValue() = "No failure present")
        ChgFlg6 = EvalTrigger(Expr6, ChgFlgLast6)
        ' Expressions 3 and 5 react to the LC failure input turning True; 2 and 4 below use the
        ' negated input, so they react to it turning False.
        Dim Expr3 As Boolean = D60in_LC_Failure.GetLatchedValue()
        ChgFlg3 = EvalTrigger(Expr3, ChgFlgLast3)
        Dim Expr5 As Boolean = D60in_LC_Failure.GetLatchedValue()
        ChgFlg5 = EvalTrigger(Expr5, ChgFlgLast5)
        Dim Expr1 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE")
        ChgFlg1 = EvalTrigger(Expr1, ChgFlgLast1)
        Dim Expr2 As Boolean = Not D60in_LC_Failure.GetLatchedValue()
        ChgFlg2 = EvalTrigger(Expr2, ChgFlgLast2)
        Dim Expr4 As Boolean = Not D60in_LC_Failure.GetLatchedValue()
        ChgFlg4 = EvalTrigger(Expr4, ChgFlgLast4)

        'RunToCompletion
        OperatedStates = ""
        ' Each call fires at most one transition and returns, so ten calls allow a chain of up to
        ' ten transitions from the same edges. OperatedStates is cleared once beforehand, so
        ' within the chain no state that was already touched can be left again; calls made after
        ' the chain ends find nothing to do.
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)
        RtsRunToCompletion(RetValue, True)


        ' Saved after the transitions run, so the next call compares against this step's values
        ' and an input that stays true does not fire again.
        ChgFlgLast10 = Expr10
        ChgFlgLast9 = Expr9
        ChgFlgLast7 = Expr7
        ChgFlgLast8 = Expr8
        ChgFlgLast6 = Expr6
        ChgFlgLast3 = Expr3
        ChgFlgLast5 = Expr5
        ChgFlgLast1 = Expr1
        ChgFlgLast2 = Expr2
        ChgFlgLast4 = Expr4


        'Repeat until there is no input event
        While DecrementInPorts()
            ' Each expression is read twice, once with all ports masked (IExpr) and once after
            ' unmasking (CExpr); a trigger below needs the unmasked value to be True while the
            ' masked value is False.
            MaskInPorts(True)
            Dim IExpr10 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING")
            Dim IExpr9 As Boolean = (d74in_LCPF_Failure_State.GetLatchedValue() = "Failure present")
            Dim IExpr7 As Boolean = (d74in_LCPF_Failure_State.GetLatchedValue() = "Failure present")
            Dim IExpr8 As Boolean = (d74in_LCPF_Failure_State.GetLatchedValue() = "No failure present")
            Dim IExpr6 As Boolean = (d74in_LCPF_Failure_State.GetLatchedValue() = "No failure present")
            Dim IExpr3 As Boolean = D60in_LC_Failure.GetLatchedValue()
            Dim IExpr5 As Boolean = D60in_LC_Failure.GetLatchedValue()
            Dim IExpr1 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE")
            Dim IExpr2 As Boolean = Not D60in_LC_Failure.GetLatchedValue()
            Dim IExpr4 As Boolean = Not D60in_LC_Failure.GetLatchedValue()
            MaskInPorts(False)

            Dim CExpr10 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue() = "BOOTING")
            Dim CExpr9 As Boolean = (d74in_LCPF_Failure_State.GetLatchedValue() = "Failure present")
            Dim CExpr7 As Boolean = (d74in_LCPF_Failure_State.GetLatchedValue() = "Failure present")
            Dim CExpr8 As Boolean = (d74in_LCPF_Failure_State.GetLatchedValue() = "No failure present")
            Dim CExpr6 As Boolean = (d74in_LCPF_Failure_State.GetLatchedValue() = "No failure present")
            Dim CExpr3 As Boolean = D60in_LC_Failure.GetLatchedValue()
            Dim CExpr5 As Boolean = D60in_LC_Failure.GetLatchedValue()
            Dim CExpr1 As Boolean = (d51out_EST_EfeS_State.GetLatchedValue() = "FALLBACK_MODE")
            Dim CExpr2 As Boolean = Not D60in_LC_Failure.GetLatchedValue()
            Dim CExpr4 As Boolean = Not D60in_LC_Failure.GetLatchedValue()

            ' Flags are copied before any trigger block runs, so every block in this iteration
            ' tests the flags as they stood at its start, even though earlier blocks overwrite the
            ' live ChgFlg fields.
            Dim TExpr10 As Boolean = ChgFlg10
            Dim TExpr9 As Boolean = ChgFlg9
            Dim TExpr7 As Boolean = ChgFlg7
            Dim TExpr8 As Boolean = ChgFlg8
            Dim TExpr6 As Boolean = ChgFlg6
            Dim TExpr3 As Boolean = ChgFlg3
            Dim TExpr5 As Boolean = ChgFlg5
            Dim TExpr1 As Boolean = ChgFlg1
            Dim TExpr2 As Boolean = ChgFlg2
            Dim TExpr4 As Boolean = ChgFlg4

            ' A trigger needs its copied flag, a True current value and a False masked value. When
            ' it fires, only its own flag stays set and OperatedStates is cleared, so the single
            ' RtsRunToCompletion call acts on this one change and no other; the same pattern
            ' repeats for each expression below.
            Dim TriggerExpr_Expr10 As Boolean = (TExpr10 And CExpr10 And Not IExpr10)
            If TriggerExpr_Expr10 Then
                ChgFlg10 = True
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg6 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg1 = False
                ChgFlg2 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            Dim TriggerExpr_Expr9 As Boolean = (TExpr9 And CExpr9 And Not IExpr9)
            If TriggerExpr_Expr9 Then
                ChgFlg10 = False
                ChgFlg9 = True
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg6 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg1 = False
                ChgFlg2 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            Dim TriggerExpr_Expr7 As Boolean = (TExpr7 And CExpr7 And Not IExpr7)
            If TriggerExpr_Expr7 Then
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg7 = True
                ChgFlg8 = False
                ChgFlg6 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg1 = False
                ChgFlg2 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            Dim TriggerExpr_Expr8 As Boolean = (TExpr8 And CExpr8 And Not IExpr8)
            If TriggerExpr_Expr8 Then
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg8 = True
                ChgFlg6 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg1 = False
                ChgFlg2 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            Dim TriggerExpr_Expr6 As Boolean = (TExpr6 And CExpr6 And Not IExpr6)
            If TriggerExpr_Expr6 Then
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg6 = True
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg1 = False
                ChgFlg2 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            Dim TriggerExpr_Expr3 As Boolean = (TExpr3 And CExpr3 And Not IExpr3)
            If TriggerExpr_Expr3 Then
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg6 = False
                ChgFlg3 = True
                ChgFlg5 = False
                ChgFlg1 = False
                ChgFlg2 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            Dim TriggerExpr_Expr5 As Boolean = (TExpr5 And CExpr5 And Not IExpr5)
            If TriggerExpr_Expr5 Then
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg6 = False
                ChgFlg3 = False
                ChgFlg5 = True
                ChgFlg1 = False
                ChgFlg2 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            Dim TriggerExpr_Expr1 As Boolean = (TExpr1 And CExpr1 And Not IExpr1)
            If TriggerExpr_Expr1 Then
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg6 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg1 = True
                ChgFlg2 = False
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            Dim TriggerExpr_Expr2 As Boolean = (TExpr2 And CExpr2 And Not IExpr2)
            If TriggerExpr_Expr2 Then
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg6 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg1 = False
                ChgFlg2 = True
                ChgFlg4 = False
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
            Dim TriggerExpr_Expr4 As Boolean = (TExpr4 And CExpr4 And Not IExpr4)
            If TriggerExpr_Expr4 Then
                ChgFlg10 = False
                ChgFlg9 = False
                ChgFlg7 = False
                ChgFlg8 = False
                ChgFlg6 = False
                ChgFlg3 = False
                ChgFlg5 = False
                ChgFlg1 = False
                ChgFlg2 = False
                ChgFlg4 = True
                OperatedStates = ""
                RtsRunToCompletion(RetValue, True)
            End If
        End While
        ' Leaves every flag False between steps, so any RtsRunToCompletion call made outside this
        ' method finds no pending edge.
        ChgFlg10 = False
        ChgFlg9 = False
        ChgFlg7 = False
        ChgFlg8 = False
        ChgFlg6 = False
        ChgFlg3 = False
        ChgFlg5 = False
        ChgFlg1 = False
        ChgFlg2 = False
        ChgFlg4 = False
    End Sub

    ''' <summary>
    ''' Grants a transition only when three things hold: change events are active, the source state
    ''' id followed by "|" is absent from OperatedStates, and the flag passed as ExprValue is set.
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

    ' Last value of trigger expressions
    Private ChgFlgLast10 As Boolean
    ''' <summary>
    ''' ChgFlgN is the pending edge flag for expression N in the current step, and ChgFlgLastN is
    ''' that expression's value from the previous RunChangeEvents; the numbers match the ExprN
    ''' locals.
    ''' </summary>
    Private ChgFlg10 As Boolean
    Private ChgFlgLast9 As Boolean
    Private ChgFlg9 As Boolean
    Private ChgFlgLast7 As Boolean
    Private ChgFlg7 As Boolean
    Private ChgFlgLast8 As Boolean
    Private ChgFlg8 As Boolean
    Private ChgFlgLast6 As Boolean
    Private ChgFlg6 As Boolean
    Private ChgFlgLast3 As Boolean
    Private ChgFlg3 As Boolean
    Private ChgFlgLast5 As Boolean
    Private ChgFlg5 As Boolean
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private ChgFlgLast2 As Boolean
    Private ChgFlg2 As Boolean
    Private ChgFlgLast4 As Boolean
    Private ChgFlg4 As Boolean

    ''' <summary>
    ''' Returns True only for a change from False to True; True to True, True to False and False to
    ''' False all return False.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        '
        ' Function for evaluating a trigger expression change
        '
        EvalTrigger = False
        If ExprValue And Not LastExprValue Then
            EvalTrigger = True
        End If

    End Function
#Region "Input port handling functions"
    '
    ' If the input port are triggering, then say so
    '
    Public Function DecrementInPorts() As Boolean
        ' Every port's Decrement is called on each pass, because VB's Or does not short-circuit;
        ' all five ports therefore advance together even after one has reported an event. The loop
        ' in RunChangeEvents ends only when all five return False.
        DecrementInPorts = False 'This variable is used to store the status of the inputs
        DecrementInPorts = DecrementInPorts Or d51out_EST_EfeS_State.Decrement() 'component
        DecrementInPorts = DecrementInPorts Or D60in_LC_Failure.Decrement() 'component
        DecrementInPorts = DecrementInPorts Or D67in_Con_LCPF_Failure_Status_After_Present_Failure.Decrement() 'component
        DecrementInPorts = DecrementInPorts Or D69in_Con_LC_Failure_Status_After_Present_Failure.Decrement() 'component
        DecrementInPorts = DecrementInPorts Or d74in_LCPF_Failure_State.Decrement() 'component

    End Function

    '
    ' Mask or unmask the InPorts
    '
    Public Sub MaskInPorts(ByVal What As Boolean)
        ' Applies the same mask flag to all five input ports, including the two report ports that
        ' only feed transition guards.
        d51out_EST_EfeS_State.Mask(What) 'component
        D60in_LC_Failure.Mask(What) 'component
        D67in_Con_LCPF_Failure_Status_After_Present_Failure.Mask(What) 'component
        D69in_Con_LC_Failure_Status_After_Present_Failure.Mask(What) 'component
        d74in_LCPF_Failure_State.Mask(What) 'component

    End Sub
#End Region

    '
    ' Dispatcher for class: F_Observe_Failure_State
    '
    Protected Class F_Observe_Failure_StateSMQueue
        Inherits SMQueue

        ''' <summary>
        ''' Records the message sender on the target; the Select has no cases, so no message id
        ''' causes a transition here.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim t As F_Observe_Failure_State = CType(Target, F_Observe_Failure_State)
            t.Sender = Msg.GetSender()
            Select Case Msg.GetId()
            End Select
        End Sub
    End Class

    Public Class TypeConverter
        Inherits TypeConverterBase
    End Class

    ''' <summary>
    ''' One queue per instance, returned by GetQueue and drained in SMQueueStep.
    ''' </summary>
    Private TheQueue As F_Observe_Failure_StateSMQueue = New F_Observe_Failure_StateSMQueue

    Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
        GetQueue = TheQueue
    End Function

End Class
End Namespace
