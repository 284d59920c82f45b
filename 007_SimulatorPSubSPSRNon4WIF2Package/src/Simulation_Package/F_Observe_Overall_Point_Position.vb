Imports SMSupport
Imports SimSupport

Namespace Simulation_Package
''' <summary>
''' Observes the point position from the positions of its point machines. PM1 is always there;
''' PM1n, PM2 and PM2n count only while activated (D26 to D28). The point is LEFT or RIGHT when all
''' counted machines report that end position; with D29 Con_Use_Unintended_Position a counted
''' machine in UNINTENDED_POSITION makes the point UNINTENDED_POSITION; otherwise it has
''' NO_END_POSITION. d19 keeps the last end position reached. While the EST EfeS restarts nothing
''' is observed.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class F_Observe_Overall_Point_Position
    Implements SMQueued

    ''' <summary>
    ''' NotIn_F_Observe_Overall_Point_Position is the state from construction or SMGInitialize until
    ''' the first SMQueueStep. RunChangeEvents switches only between NOT_OBSERVING and OBSERVING.
    ''' </summary>
    Public Enum RtsF_Observe_Overall_Point_Position_States
        RtsF_Observe_Overall_Point_Position_States_NOT_OBSERVING = 0
        RtsF_Observe_Overall_Point_Position_States_OBSERVING = 1
        RtsF_Observe_Overall_Point_Position_States_NotIn_F_Observe_Overall_Point_Position = 2
    End Enum

    ''' <summary>
    ''' SMGInitialize resets this to NotIn, and the next SMQueueStep moves it to NOT_OBSERVING.
    ''' </summary>
    Private RtsCurrent_F_Observe_Overall_Point_Position As RtsF_Observe_Overall_Point_Position_States = RtsF_Observe_Overall_Point_Position_States.RtsF_Observe_Overall_Point_Position_States_NotIn_F_Observe_Overall_Point_Position
    Private CurrentTime As Time
    ''' <summary>
    ''' Stays False until the first SMQueueStep has run the NOT_OBSERVING entry and set both
    ''' outputs. Clearing it in SMGInitialize makes a re-initialized instance do that again.
    ''' </summary>
    Private SMStarted As Boolean
    ''' <summary>
    ''' DispatchOne sets this to the sender of the message dispatched last.
    ''' </summary>
    Protected Sender As Object
    Private TheQueue As New F_Observe_Overall_Point_PositionSMQueue
    ''' <summary>
    ''' Used only to announce state entries through EnterState.
    ''' </summary>
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    Protected d14out_Observed_Point_Position As SySimFWK.OOutputPort(Of String)
    ''' <summary>
    ''' Gets NO_END_POSITION once, on the first step, and after that only LEFT or RIGHT. It
    ''' therefore keeps its value through restarts and through intermediate positions.
    ''' </summary>
    Protected d19out_Observed_Last_Point_End_Position As SySimFWK.OOutputPort(Of String)
    ''' <summary>
    ''' The four position inputs are compared with the literals LEFT, RIGHT and UNINTENDED_POSITION.
    ''' Any other value keeps the point from reaching an end position.
    ''' </summary>
    Protected D22in_PM1_Crucial_Position As SySimFWK.OInputPort(Of String)
    Protected D23in_PM1n_Crucial_Position As SySimFWK.OInputPort(Of String)
    Protected D24in_PM2_Non_Crucial_Position As SySimFWK.OInputPort(Of String)
    Protected D25in_PM2n_Non_Crucial_Position As SySimFWK.OInputPort(Of String)
    ''' <summary>
    ''' These flags decide which of PM1n, PM2 and PM2n go into CountedPositions. They are read anew
    ''' on each step, so switching one takes effect on the next step.
    ''' </summary>
    Protected D26in_Con_PM1n_Crucial_Activation As SySimFWK.OInputPort(Of Boolean)
    Protected D27in_Con_PM2_Non_Crucial_Activation As SySimFWK.OInputPort(Of Boolean)
    Protected D28in_Con_PM2n_Non_Crucial_Activation As SySimFWK.OInputPort(Of Boolean)
    Protected D29in_Con_Use_Unintended_Position As SySimFWK.OInputPort(Of Boolean)
    Protected d51in_EST_EfeS_State As SySimFWK.OInputPort(Of String)

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' Resets only the state bookkeeping. The outputs keep their values until the next first step
    ''' writes them.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        CurrentTime = New Time
        SMStarted = False
        RtsCurrent_F_Observe_Overall_Point_Position = RtsF_Observe_Overall_Point_Position_States.RtsF_Observe_Overall_Point_Position_States_NotIn_F_Observe_Overall_Point_Position
    End Sub

    ''' <summary>
    ''' Forces d14 to NO_END_POSITION but leaves d19 alone, so the last end position survives a
    ''' restart.
    ''' </summary>
    Private Sub RtsEnter_NOT_OBSERVING()
        SimCore.EnterState("7f3e4d90-2b5c-4083-dac4-8e1f6a4b9c31", "NOT_OBSERVING")
        RtsCurrent_F_Observe_Overall_Point_Position = RtsF_Observe_Overall_Point_Position_States.RtsF_Observe_Overall_Point_Position_States_NOT_OBSERVING
        d14out_Observed_Point_Position.SetValue("NO_END_POSITION")
    End Sub
    ''' <summary>
    ''' Writes nothing itself. After this entry, RunChangeEvents continues in the same call past the
    ''' OBSERVING guard, so d14 is computed in that same step.
    ''' </summary>
    Private Sub RtsEnter_OBSERVING()
        SimCore.EnterState("7f3e4d90-2b5c-4083-dac4-8e1f6a4b9c32", "OBSERVING")
        RtsCurrent_F_Observe_Overall_Point_Position = RtsF_Observe_Overall_Point_Position_States.RtsF_Observe_Overall_Point_Position_States_OBSERVING
    End Sub

    ''' <summary>
    ''' The order is: entry actions on the first call, then queued messages (only the sender is
    ''' recorded), then the TTL, and last the observation. Because RunChangeEvents runs last, both
    ''' outputs reflect the inputs latched for this step.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        If (Not (SMStarted)) Then
            RtsEnter_NOT_OBSERVING()
            ' d19 is initialised only here, so the NOT_OBSERVING entry cannot reset it.
            d19out_Observed_Last_Point_End_Position.SetValue("NO_END_POSITION")
            SMStarted = True
        End If
        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub

    ''' <summary>
    ''' The positions of the point machines that count, PM1 first.
    ''' </summary>
    Private Function CountedPositions() As List(Of String)
        ' PM1 is always added, so the list holds one to four entries. For example, with D26 False,
        ' D27 True and D28 False it is [PM1, PM2].
        Dim R As New List(Of String)
        R.Add(D22in_PM1_Crucial_Position.GetLatchedValue)
        If D26in_Con_PM1n_Crucial_Activation.GetLatchedValue Then R.Add(D23in_PM1n_Crucial_Position.GetLatchedValue)
        If D27in_Con_PM2_Non_Crucial_Activation.GetLatchedValue Then R.Add(D24in_PM2_Non_Crucial_Position.GetLatchedValue)
        If D28in_Con_PM2n_Non_Crucial_Activation.GetLatchedValue Then R.Add(D25in_PM2n_Non_Crucial_Position.GetLatchedValue)
        Return R
    End Function

    Public Sub RunChangeEvents()
        Dim EstState As String = d51in_EST_EfeS_State.GetLatchedValue
        ' Restarting is also true when the state is empty or Nothing, so an unset state input
        ' suspends observation. All operands are evaluated because Or does not short-circuit.
        Dim Restarting As Boolean = (EstState = "NO_OPERATING_VOLTAGE" Or EstState = "BOOTING" Or EstState = "FALLBACK_MODE" Or EstState = "" Or EstState Is Nothing)
        ' At most one transition happens per call. In NotIn neither case matches, and the guard
        ' below then exits.
        Select Case RtsCurrent_F_Observe_Overall_Point_Position
            Case RtsF_Observe_Overall_Point_Position_States.RtsF_Observe_Overall_Point_Position_States_NOT_OBSERVING
                If Not Restarting Then RtsEnter_OBSERVING()
            Case RtsF_Observe_Overall_Point_Position_States.RtsF_Observe_Overall_Point_Position_States_OBSERVING
                If Restarting Then
                    ' Exiting here keeps the NO_END_POSITION the entry has just written to d14.
                    RtsEnter_NOT_OBSERVING()
                    Exit Sub
                End If
        End Select
        If RtsCurrent_F_Observe_Overall_Point_Position <> RtsF_Observe_Overall_Point_Position_States.RtsF_Observe_Overall_Point_Position_States_OBSERVING Then Exit Sub
        Dim Positions As List(Of String) = CountedPositions()
        Dim Observed As String = "NO_END_POSITION"
        ' The list is never empty, so TrueForAll cannot be vacuously true. [LEFT, LEFT] gives
        ' LEFT. [LEFT, RIGHT] gives NO_END_POSITION. [LEFT, UNINTENDED_POSITION] gives
        ' UNINTENDED_POSITION only while D29 is True, otherwise NO_END_POSITION.
        If Positions.TrueForAll(Function(P) P = "LEFT") Then
            Observed = "LEFT"
        ElseIf Positions.TrueForAll(Function(P) P = "RIGHT") Then
            Observed = "RIGHT"
        ElseIf D29in_Con_Use_Unintended_Position.GetLatchedValue And Positions.Contains("UNINTENDED_POSITION") Then
            Observed = "UNINTENDED_POSITION"
        End If
        ' Written on every observing step, even when the value is unchanged.
        d14out_Observed_Point_Position.SetValue(Observed)
        ' NO_END_POSITION and UNINTENDED_POSITION leave d19 at the last end position.
        If Observed = "LEFT" Or Observed = "RIGHT" Then d19out_Observed_Last_Point_End_Position.SetValue(Observed)
    End Sub

    ''' <summary>
    ''' Rising edge: True only when the last value is False and the new one is True.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        EvalTrigger = (ExprValue And Not LastExprValue)
    End Function

    ''' <summary>
    ''' The same TTL of 10000.0 is returned on each step. CurrentTime is only stored.
    ''' </summary>
    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
        CurrentTime = NewCurrentTime
        TTL = CType(10000.0, Duration)
    End Sub

    Public Sub SMGTerminate()
        ' Removes this instance from SimPrimitives. After this, SMGInitialize is needed before
        ' stepping again.
        SimPrimitives.RtsUnregister(Me)
    End Sub

    Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
        Return TheQueue
    End Function

    ''' <summary>
    ''' No message id is handled. Each queued message is consumed, and only its sender is kept.
    ''' </summary>
    Protected Class F_Observe_Overall_Point_PositionSMQueue
        Inherits SMQueue
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim Inst As F_Observe_Overall_Point_Position = CType(Target, F_Observe_Overall_Point_Position)
            Inst.Sender = Msg.GetSender
        End Sub
    End Class

    Public Class TypeConverter
        Inherits TypeConverterBase
    End Class
End Class
End Namespace
