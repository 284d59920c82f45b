Imports SMSupport
Imports SimSupport

Namespace Simulation_Package
''' <summary>
''' Observes a degraded point position: the point has no end position (d14) while the crucial
''' point machines (PM1, and PM1n when activated) all stand in the same end position, so only a
''' non crucial machine is missing. d30 is then DEGRADED_LEFT or DEGRADED_RIGHT, else NOT_DEGRADED.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class F_Observe_Degraded_Point_Position
    Implements SMQueued

    ''' <summary>
    ''' NOT_OBSERVING holds while the EST EfeS restarts; OBSERVING is the only state in which d30 is
    ''' worked out.
    ''' </summary>
    Public Enum RtsF_Observe_Degraded_Point_Position_States
        RtsF_Observe_Degraded_Point_Position_States_NOT_OBSERVING = 0
        RtsF_Observe_Degraded_Point_Position_States_OBSERVING = 1
        RtsF_Observe_Degraded_Point_Position_States_NotIn_F_Observe_Degraded_Point_Position = 2
    End Enum

    Private RtsCurrent_F_Observe_Degraded_Point_Position As RtsF_Observe_Degraded_Point_Position_States = RtsF_Observe_Degraded_Point_Position_States.RtsF_Observe_Degraded_Point_Position_States_NotIn_F_Observe_Degraded_Point_Position
    Private CurrentTime As Time
    Private SMStarted As Boolean
    Protected Sender As Object
    Private TheQueue As New F_Observe_Degraded_Point_PositionSMQueue
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    Protected d14in_Observed_Point_Position As SySimFWK.OInputPort(Of String)
    Protected D22in_PM1_Crucial_Position As SySimFWK.OInputPort(Of String)
    Protected D23in_PM1n_Crucial_Position As SySimFWK.OInputPort(Of String)
    Protected D24in_PM2_Non_Crucial_Position As SySimFWK.OInputPort(Of String)
    Protected D25in_PM2n_Non_Crucial_Position As SySimFWK.OInputPort(Of String)
    Protected D26in_Con_PM1n_Crucial_Activation As SySimFWK.OInputPort(Of Boolean)
    Protected D27in_Con_PM2_Non_Crucial_Activation As SySimFWK.OInputPort(Of Boolean)
    Protected D28in_Con_PM2n_Non_Crucial_Activation As SySimFWK.OInputPort(Of Boolean)
    Protected d30out_Observed_Degraded_Point_Position As SySimFWK.OOutputPort(Of String)
    ''' <summary>
    ''' d51 is read before anything else on each step, and its value alone decides whether d30 is
    ''' worked out.
    ''' </summary>
    Protected d51in_EST_EfeS_State As SySimFWK.OInputPort(Of String)

    Public Sub New()
        MyBase.New
    End Sub

    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        CurrentTime = New Time
        SMStarted = False
        RtsCurrent_F_Observe_Degraded_Point_Position = RtsF_Observe_Degraded_Point_Position_States.RtsF_Observe_Degraded_Point_Position_States_NotIn_F_Observe_Degraded_Point_Position
    End Sub

    ''' <summary>
    ''' Entering NOT_OBSERVING resets d30 to NOT_DEGRADED, and that value stays until observing
    ''' starts again.
    ''' </summary>
    Private Sub RtsEnter_NOT_OBSERVING()
        SimCore.EnterState("8a4f5ea1-3c6d-4194-ebd5-9f2a7b5cad41", "NOT_OBSERVING")
        RtsCurrent_F_Observe_Degraded_Point_Position = RtsF_Observe_Degraded_Point_Position_States.RtsF_Observe_Degraded_Point_Position_States_NOT_OBSERVING
        d30out_Observed_Degraded_Point_Position.SetValue("NOT_DEGRADED")
    End Sub
    ''' <summary>
    ''' Writes nothing to d30, because RunChangeEvents computes it in the same step right after
    ''' entering.
    ''' </summary>
    Private Sub RtsEnter_OBSERVING()
        SimCore.EnterState("8a4f5ea1-3c6d-4194-ebd5-9f2a7b5cad42", "OBSERVING")
        RtsCurrent_F_Observe_Degraded_Point_Position = RtsF_Observe_Degraded_Point_Position_States.RtsF_Observe_Degraded_Point_Position_States_OBSERVING
    End Sub

    ''' <summary>
    ''' The first step enters NOT_OBSERVING, so d30 is NOT_DEGRADED before the EST EfeS state is
    ''' even read.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        If (Not (SMStarted)) Then
            RtsEnter_NOT_OBSERVING()
            SMStarted = True
        End If
        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub

    Public Sub RunChangeEvents()
        Dim EstState As String = d51in_EST_EfeS_State.GetLatchedValue
        ' An empty or missing EST EfeS state counts as restarting, just like the three named
        ' states.
        Dim Restarting As Boolean = (EstState = "NO_OPERATING_VOLTAGE" Or EstState = "BOOTING" Or EstState = "FALLBACK_MODE" Or EstState = "" Or EstState Is Nothing)
        ' There are three cases. Observing and restarting stops observing and leaves. Not
        ' observing and not restarting starts observing and falls through to compute d30 in this
        ' step. Not observing and restarting leaves without writing anything.
        If RtsCurrent_F_Observe_Degraded_Point_Position = RtsF_Observe_Degraded_Point_Position_States.RtsF_Observe_Degraded_Point_Position_States_OBSERVING Then
            If Restarting Then
                RtsEnter_NOT_OBSERVING()
                Exit Sub
            End If
        ElseIf Not Restarting Then
            RtsEnter_OBSERVING()
        Else
            Exit Sub
        End If
        Dim Observed As String = d14in_Observed_Point_Position.GetLatchedValue
        Dim Crucial As String = D22in_PM1_Crucial_Position.GetLatchedValue
        ' Acts as the default, so every observing step that misses a condition below writes
        ' NOT_DEGRADED.
        Dim Degraded As String = "NOT_DEGRADED"
        ' Only a point in neither end position can be degraded, and only when a non crucial machine
        ' is there to be missing.
        If Observed <> "LEFT" And Observed <> "RIGHT" And (Crucial = "LEFT" Or Crucial = "RIGHT") _
                    And (Not D26in_Con_PM1n_Crucial_Activation.GetLatchedValue Or D23in_PM1n_Crucial_Position.GetLatchedValue = Crucial) _
                    And (D27in_Con_PM2_Non_Crucial_Activation.GetLatchedValue Or D28in_Con_PM2n_Non_Crucial_Activation.GetLatchedValue) Then
            ' A non crucial machine counts as away when it is activated and reports anything other
            ' than PM1's position, an empty value included. Example: d14 neither LEFT nor RIGHT,
            ' PM1 LEFT, D26 False, D27 True with PM2 RIGHT and D28 False give DEGRADED_LEFT; with
            ' PM2 LEFT the result stays NOT_DEGRADED.
            Dim NonCrucialAway As Boolean = (D27in_Con_PM2_Non_Crucial_Activation.GetLatchedValue And D24in_PM2_Non_Crucial_Position.GetLatchedValue <> Crucial) _
                        Or (D28in_Con_PM2n_Non_Crucial_Activation.GetLatchedValue And D25in_PM2n_Non_Crucial_Position.GetLatchedValue <> Crucial)
            ' Crucial is LEFT or RIGHT inside this branch, so only DEGRADED_LEFT or DEGRADED_RIGHT
            ' can be built here.
            If NonCrucialAway Then Degraded = "DEGRADED_" & Crucial
        End If
        ' Written on every observing step, even when unchanged, unlike the entry-only writes of
        ' the state methods.
        d30out_Observed_Degraded_Point_Position.SetValue(Degraded)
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
    ''' SMQueueStep reaches the queue only through this Overridable method, so a subclass can supply
    ''' another queue.
    ''' </summary>
    Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
        Return TheQueue
    End Function

    Protected Class F_Observe_Degraded_Point_PositionSMQueue
        Inherits SMQueue
        ''' <summary>
        ''' Dispatching only records the message's sender and changes no state; the cast throws
        ''' InvalidCastException when Target is of another class.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim Inst As F_Observe_Degraded_Point_Position = CType(Target, F_Observe_Degraded_Point_Position)
            Inst.Sender = Msg.GetSender
        End Sub
    End Class

    Public Class TypeConverter
        Inherits TypeConverterBase
    End Class
End Class
End Namespace
