Imports SMSupport
Imports SimSupport

Namespace Simulation_Package
''' <summary>
''' Supervises a point movement. A new required position (d12 LEFT or RIGHT) starts the timer
''' D20 Con_tmax_PM_Operation [ms]. Reaching the position or a withdrawn command ends the
''' supervision; the timer running out, or the pulse t21 Movement_Failed, sets d13 Observed
''' Movement Failed, which stays until the next required position.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class F_Observe_Movement_Failed
    Implements SMQueued

    ''' <summary>
    ''' NotIn_F_Observe_Movement_Failed only marks the time before the first step.
    ''' </summary>
    Public Enum RtsF_Observe_Movement_Failed_States
        RtsF_Observe_Movement_Failed_States_NO_MOVEMENT = 0
        RtsF_Observe_Movement_Failed_States_SUPERVISING_MOVEMENT = 1
        RtsF_Observe_Movement_Failed_States_MOVEMENT_FAILED = 2
        RtsF_Observe_Movement_Failed_States_NotIn_F_Observe_Movement_Failed = 3
    End Enum

    Private RtsCurrent_F_Observe_Movement_Failed As RtsF_Observe_Movement_Failed_States = RtsF_Observe_Movement_Failed_States.RtsF_Observe_Movement_Failed_States_NotIn_F_Observe_Movement_Failed
    ''' <summary>
    ''' Started on entry to SUPERVISING_MOVEMENT and stopped on entry to either other state, so it
    ''' runs only while a movement is supervised.
    ''' </summary>
    Private RtsAttSUPERVISING_MOVEMENT_Timer1 As RtsTimer
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    ''' <summary>
    ''' Holds the d12 value of the last step. It is reset to empty, so a LEFT or RIGHT already
    ''' present at the first step counts as new.
    ''' </summary>
    Private LastRequiredPMPosition As String = ""
    Private CurrentTime As Time
    Private SMStarted As Boolean
    Protected Sender As Object
    Private TheQueue As New F_Observe_Movement_FailedSMQueue
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    Protected d12in_Required_PM_Position As SySimFWK.OInputPort(Of String)
    Protected d13out_Observed_Movement_Failed As SySimFWK.OOutputPort(Of Boolean)
    Protected d14in_Observed_Point_Position As SySimFWK.OInputPort(Of String)
    Protected D20in_Con_tmax_PM_Operation As SySimFWK.OInputPort(Of Integer)
    Protected t21in_Movement_Failed As SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

    Public Sub New()
        MyBase.New
    End Sub

    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        CurrentTime = New Time
        SMStarted = False
        ChgFlgLast1 = False
        LastRequiredPMPosition = ""
        ' SMGInitialize is the only place the timer is handed to RtsCreateTimer, and SMStep uses
        ' the timer on every step, so initialization must come before the first SMQueueStep.
        RtsBase.RtsCreateTimer(RtsAttSUPERVISING_MOVEMENT_Timer1)
        RtsCurrent_F_Observe_Movement_Failed = RtsF_Observe_Movement_Failed_States.RtsF_Observe_Movement_Failed_States_NotIn_F_Observe_Movement_Failed
    End Sub

    Private Sub RtsEnter_NO_MOVEMENT()
        SimCore.EnterState("ac617fc3-5e8f-43b6-9df7-1b4c9d7ecf61", "NO_MOVEMENT")
        RtsCurrent_F_Observe_Movement_Failed = RtsF_Observe_Movement_Failed_States.RtsF_Observe_Movement_Failed_States_NO_MOVEMENT
        RtsBase.RtsStopTimer(RtsAttSUPERVISING_MOVEMENT_Timer1)
        d13out_Observed_Movement_Failed.SetValue(False)
    End Sub
    Private Sub RtsEnter_SUPERVISING_MOVEMENT()
        SimCore.EnterState("ac617fc3-5e8f-43b6-9df7-1b4c9d7ecf62", "SUPERVISING_MOVEMENT")
        RtsCurrent_F_Observe_Movement_Failed = RtsF_Observe_Movement_Failed_States.RtsF_Observe_Movement_Failed_States_SUPERVISING_MOVEMENT
        ' D20 is read once here, at the time SMStep set for this step; entering again on a new
        ' position restarts the timer from the full D20 value.
        RtsBase.RtsStartTimer(RtsAttSUPERVISING_MOVEMENT_Timer1, D20in_Con_tmax_PM_Operation.GetLatchedValue, CurrentTime)
        ' Clears a failure reported for an earlier movement as soon as a new one is supervised.
        d13out_Observed_Movement_Failed.SetValue(False)
    End Sub
    Private Sub RtsEnter_MOVEMENT_FAILED()
        SimCore.EnterState("ac617fc3-5e8f-43b6-9df7-1b4c9d7ecf63", "MOVEMENT_FAILED")
        RtsCurrent_F_Observe_Movement_Failed = RtsF_Observe_Movement_Failed_States.RtsF_Observe_Movement_Failed_States_MOVEMENT_FAILED
        RtsBase.RtsStopTimer(RtsAttSUPERVISING_MOVEMENT_Timer1)
        ' An UNCOMMANDED d12 does not clear this, because only NewRequired leads out of
        ' MOVEMENT_FAILED.
        d13out_Observed_Movement_Failed.SetValue(True)
    End Sub

    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
        CurrentTime = NewCurrentTime
        RtsAttSUPERVISING_MOVEMENT_Timer1.TStep(CurrentTime)
        ' TTL is the smaller of 10000.0 and the timer's TimeToLive, so a running timer can shorten
        ' the wait before the next step.
        TTL = Duration.MinOf(CType(10000.0, Duration), RtsAttSUPERVISING_MOVEMENT_Timer1.TimeToLive())
    End Sub

    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        If (Not (SMStarted)) Then
            RtsEnter_NO_MOVEMENT()
            SMStarted = True
        End If
        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub

    Public Sub RunChangeEvents()
        Dim Required As String = d12in_Required_PM_Position.GetLatchedValue
        ' A position is new when it is LEFT or RIGHT and differs from the last step's d12.
        ' Example: LEFT, LEFT, UNCOMMANDED, LEFT over four steps is new at steps 1 and 4 only.
        Dim NewRequired As Boolean = (Required = "LEFT" Or Required = "RIGHT") And Required <> LastRequiredPMPosition
        LastRequiredPMPosition = Required
        Dim t1 As Boolean = t21in_Movement_Failed.GetLatchedValue
        ' Rising edge, so a t21 pulse held over several steps fails the movement only once.
        ChgFlg1 = EvalTrigger(t1, ChgFlgLast1)
        ChgFlgLast1 = t1
        ' Checked first, so a new position restarts supervision from any state, and a failure
        ' pulse or timeout in the same step is ignored.
        If NewRequired Then
            RtsEnter_SUPERVISING_MOVEMENT()
        ElseIf RtsCurrent_F_Observe_Movement_Failed = RtsF_Observe_Movement_Failed_States.RtsF_Observe_Movement_Failed_States_SUPERVISING_MOVEMENT Then
            ' Failure is tested before arrival, so a timeout in the step where the point reaches
            ' its position still reports a failure.
            If ChgFlg1 Or RtsAttSUPERVISING_MOVEMENT_Timer1.HasElapsed() Then
                RtsEnter_MOVEMENT_FAILED()
            ElseIf d14in_Observed_Point_Position.GetLatchedValue = Required Or Required = "UNCOMMANDED" Then
                RtsEnter_NO_MOVEMENT()
            End If
        End If
        ChgFlg1 = False
    End Sub

    ''' <summary>
    ''' Rising edge: True only when the last value is False and the new one is True.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        EvalTrigger = (ExprValue And Not LastExprValue)
    End Function

    Public Sub SMGTerminate()
        SimPrimitives.RtsUnregister(Me)
    End Sub

    Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
        Return TheQueue
    End Function

    Protected Class F_Observe_Movement_FailedSMQueue
        Inherits SMQueue
        ''' <summary>
        ''' Only records the sender; the cast throws InvalidCastException if Target is of another
        ''' class.
        ''' </summary>
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim Inst As F_Observe_Movement_Failed = CType(Target, F_Observe_Movement_Failed)
            Inst.Sender = Msg.GetSender
        End Sub
    End Class

    Public Class TypeConverter
        Inherits TypeConverterBase
    End Class
End Class
End Namespace
