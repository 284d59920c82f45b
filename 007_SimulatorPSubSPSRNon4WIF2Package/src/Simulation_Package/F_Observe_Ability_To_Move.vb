Imports SMSupport
Imports SimSupport

Namespace Simulation_Package
''' <summary>
''' Observes the ability to move the point. With D15 Con_Observe_Ability_To_Move off the point is
''' always ABLE_TO_MOVE. With it on, the point is UNABLE_TO_MOVE when the internal trigger D33 says
''' no ability information is available, or when PM1 or an activated PM1n, PM2 or PM2n reports
''' UNABLE_TO_MOVE (D29 to D32). While the EST EfeS restarts the point is UNABLE_TO_MOVE.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class F_Observe_Ability_To_Move
    Implements SMQueued

    ''' <summary>
    ''' NotIn_F_Observe_Ability_To_Move only marks the time before the first step; SMGInitialize
    ''' resets to it and nothing else enters it.
    ''' </summary>
    Public Enum RtsF_Observe_Ability_To_Move_States
        RtsF_Observe_Ability_To_Move_States_ABLE_TO_MOVE = 0
        RtsF_Observe_Ability_To_Move_States_UNABLE_TO_MOVE = 1
        RtsF_Observe_Ability_To_Move_States_NotIn_F_Observe_Ability_To_Move = 2
    End Enum

    Private RtsCurrent_F_Observe_Ability_To_Move As RtsF_Observe_Ability_To_Move_States = RtsF_Observe_Ability_To_Move_States.RtsF_Observe_Ability_To_Move_States_NotIn_F_Observe_Ability_To_Move
    Private CurrentTime As Time
    Private SMStarted As Boolean
    Protected Sender As Object
    Private TheQueue As New F_Observe_Ability_To_MoveSMQueue
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    ''' <summary>
    ''' Only ever set to ABLE_TO_MOVE or UNABLE_TO_MOVE, and only when the state changes.
    ''' </summary>
    Protected d11out_Observed_Ability_To_Move As SySimFWK.OOutputPort(Of String)
    Protected D15in_Con_Observe_Ability_To_Move As SySimFWK.OInputPort(Of Boolean)
    ''' <summary>
    ''' The three activation flags D26 to D28 decide whether the reports of PM1n, PM2 and PM2n count
    ''' at all; PM1 has no flag and always counts.
    ''' </summary>
    Protected D26in_Con_PM1n_Crucial_Activation As SySimFWK.OInputPort(Of Boolean)
    Protected D27in_Con_PM2_Non_Crucial_Activation As SySimFWK.OInputPort(Of Boolean)
    Protected D28in_Con_PM2n_Non_Crucial_Activation As SySimFWK.OInputPort(Of Boolean)
    Protected D29in_Ability_To_Move_PM1_Crucial As SySimFWK.OInputPort(Of String)
    Protected D30in_Ability_To_Move_PM1n_Crucial As SySimFWK.OInputPort(Of String)
    Protected D31in_Ability_To_Move_PM2_Non_Crucial As SySimFWK.OInputPort(Of String)
    Protected D32in_Ability_To_Move_PM2n_Non_Crucial As SySimFWK.OInputPort(Of String)
    Protected D33in_Internal_Trigger_Ability_To_Move_Point_Available As SySimFWK.OInputPort(Of Boolean)
    Protected d51in_EST_EfeS_State As SySimFWK.OInputPort(Of String)

    Public Sub New()
        MyBase.New
    End Sub

    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        CurrentTime = New Time
        SMStarted = False
        RtsCurrent_F_Observe_Ability_To_Move = RtsF_Observe_Ability_To_Move_States.RtsF_Observe_Ability_To_Move_States_NotIn_F_Observe_Ability_To_Move
    End Sub

    Private Sub RtsEnter_ABLE_TO_MOVE()
        SimCore.EnterState("9b506fb2-4d7e-42a5-8ce6-0a3b8c6dbe51", "ABLE_TO_MOVE")
        RtsCurrent_F_Observe_Ability_To_Move = RtsF_Observe_Ability_To_Move_States.RtsF_Observe_Ability_To_Move_States_ABLE_TO_MOVE
        d11out_Observed_Ability_To_Move.SetValue("ABLE_TO_MOVE")
    End Sub
    Private Sub RtsEnter_UNABLE_TO_MOVE()
        SimCore.EnterState("9b506fb2-4d7e-42a5-8ce6-0a3b8c6dbe52", "UNABLE_TO_MOVE")
        RtsCurrent_F_Observe_Ability_To_Move = RtsF_Observe_Ability_To_Move_States.RtsF_Observe_Ability_To_Move_States_UNABLE_TO_MOVE
        d11out_Observed_Ability_To_Move.SetValue("UNABLE_TO_MOVE")
    End Sub

    ''' <summary>
    ''' The first step enters UNABLE_TO_MOVE before any input is read, so d11 starts out unable, and
    ''' RunChangeEvents in the same step may switch it at once. Queued messages are dispatched and
    ''' time is advanced before the inputs are evaluated.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        If (Not (SMStarted)) Then
            RtsEnter_UNABLE_TO_MOVE()
            SMStarted = True
        End If
        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub

    Public Sub RunChangeEvents()
        Dim EstState As String = d51in_EST_EfeS_State.GetLatchedValue
        Dim Able As Boolean
        ' The restart check comes first, so it outranks D15. An empty or missing EST EfeS state
        ' also counts as restarting, which keeps the point unable until d51 has a value.
        If EstState = "NO_OPERATING_VOLTAGE" Or EstState = "BOOTING" Or EstState = "FALLBACK_MODE" Or EstState = "" Or EstState Is Nothing Then
            Able = False
        ElseIf Not D15in_Con_Observe_Ability_To_Move.GetLatchedValue Then
            Able = True
        Else
            ' A report counts against the point only when it is exactly UNABLE_TO_MOVE, so any
            ' other string passes. Example: D33 True, D29 ABLE_TO_MOVE, D26 False and D30
            ' UNABLE_TO_MOVE give Able True, since PM1n is not activated; with D26 True the same
            ' inputs give False.
            Able = D33in_Internal_Trigger_Ability_To_Move_Point_Available.GetLatchedValue _
                        And D29in_Ability_To_Move_PM1_Crucial.GetLatchedValue <> "UNABLE_TO_MOVE" _
                        And Not (D26in_Con_PM1n_Crucial_Activation.GetLatchedValue And D30in_Ability_To_Move_PM1n_Crucial.GetLatchedValue = "UNABLE_TO_MOVE") _
                        And Not (D27in_Con_PM2_Non_Crucial_Activation.GetLatchedValue And D31in_Ability_To_Move_PM2_Non_Crucial.GetLatchedValue = "UNABLE_TO_MOVE") _
                        And Not (D28in_Con_PM2n_Non_Crucial_Activation.GetLatchedValue And D32in_Ability_To_Move_PM2n_Non_Crucial.GetLatchedValue = "UNABLE_TO_MOVE")
        End If
        ' Comparing with the current state keeps repeated results from calling EnterState or
        ' rewriting d11, so both happen only on transitions.
        If Able And RtsCurrent_F_Observe_Ability_To_Move <> RtsF_Observe_Ability_To_Move_States.RtsF_Observe_Ability_To_Move_States_ABLE_TO_MOVE Then
            RtsEnter_ABLE_TO_MOVE()
        ElseIf Not Able And RtsCurrent_F_Observe_Ability_To_Move <> RtsF_Observe_Ability_To_Move_States.RtsF_Observe_Ability_To_Move_States_UNABLE_TO_MOVE Then
            RtsEnter_UNABLE_TO_MOVE()
        End If
    End Sub

    ''' <summary>
    ''' Rising edge: True only when the last value is False and the new one is True.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        EvalTrigger = (ExprValue And Not LastExprValue)
    End Function

    ''' <summary>
    ''' No timer exists here, so TTL is always the fixed 10000.0 Duration.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
        CurrentTime = NewCurrentTime
        TTL = CType(10000.0, Duration)
    End Sub

    ''' <summary>
    ''' Hands this instance to RtsUnregister and resets no state; resetting is left to
    ''' SMGInitialize.
    ''' </summary>
    Public Sub SMGTerminate()
        SimPrimitives.RtsUnregister(Me)
    End Sub

    ''' <summary>
    ''' SMQueueStep reaches the queue only through this Overridable method, so a subclass can
    ''' replace the queue that is dispatched.
    ''' </summary>
    Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
        Return TheQueue
    End Function

    Protected Class F_Observe_Ability_To_MoveSMQueue
        Inherits SMQueue
        ''' <summary>
        ''' A message changes no state: dispatching only records its sender. The cast assumes Target
        ''' is this class and throws InvalidCastException otherwise.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim Inst As F_Observe_Ability_To_Move = CType(Target, F_Observe_Ability_To_Move)
            Inst.Sender = Msg.GetSender
        End Sub
    End Class

    Public Class TypeConverter
        Inherits TypeConverterBase
    End Class
End Class
End Namespace
