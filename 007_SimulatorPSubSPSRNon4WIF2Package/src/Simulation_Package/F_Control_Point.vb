Imports SMSupport
Imports SimSupport

Namespace Simulation_Package
''' <summary>
''' Point controller. It turns the required point position received from the interlocking (d10)
''' into the position required from every point machine (d21). A command is taken only while the
''' EST EfeS is not restarting and the point is able to move. The machines are driven until the
''' observed point position equals the required one; a failed movement either stops them or, with
''' D18 Con_Use_Redrive, drives them back to the last end position once.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class F_Control_Point
    Implements SMQueued

    Public Enum RtsF_Control_Point_States
        RtsF_Control_Point_States_WAITING = 0
        RtsF_Control_Point_States_NO_MOVEMENT = 1
        RtsF_Control_Point_States_MOVING = 2
        RtsF_Control_Point_States_REDRIVING = 3
        RtsF_Control_Point_States_NotIn_F_Control_Point = 4
    End Enum

    Private RtsCurrent_F_Control_Point As RtsF_Control_Point_States = RtsF_Control_Point_States.RtsF_Control_Point_States_NotIn_F_Control_Point
    ''' <summary>
    ''' ChgFlgN is the rising edge of trigger N in this step, ChgFlgLastN its value in the last step:
    ''' 1 restart of the EST EfeS, 2 new required position, 3 movement failed.
    ''' </summary>
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private ChgFlgLast2 As Boolean
    Private ChgFlg2 As Boolean
    Private ChgFlgLast3 As Boolean
    Private ChgFlg3 As Boolean
    ' The position last sent on d21.
    Private RequiredPMPosition As String = "UNCOMMANDED"
    Private CurrentTime As Time
    Private SMStarted As Boolean
    Protected Sender As Object
    Private TheQueue As New F_Control_PointSMQueue
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    Protected d10in_Required_Point_Position As SySimFWK.OInputPort(Of String)
    Protected d11in_Observed_Ability_To_Move As SySimFWK.OInputPort(Of String)
    Protected d13in_Observed_Movement_Failed As SySimFWK.OInputPort(Of Boolean)
    Protected d14in_Observed_Point_Position As SySimFWK.OInputPort(Of String)
    Protected D18in_Con_Use_Redrive As SySimFWK.OInputPort(Of Boolean)
    Protected d19in_Observed_Last_Point_End_Position As SySimFWK.OInputPort(Of String)
    Protected d21out_Required_PM_Position As SySimFWK.OOutputPort(Of String)
    Protected d51in_EST_EfeS_State As SySimFWK.OInputPort(Of String)

    Public Sub New()
        MyBase.New
    End Sub

    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        CurrentTime = New Time
        SMStarted = False
        ChgFlgLast1 = False
        ChgFlgLast2 = False
        ChgFlgLast3 = False
        RtsCurrent_F_Control_Point = RtsF_Control_Point_States.RtsF_Control_Point_States_NotIn_F_Control_Point
    End Sub

    Public Sub SMGTerminate()
        SimPrimitives.RtsUnregister(Me)
    End Sub

    ''' <summary>
    ''' WAITING and NO_MOVEMENT both withdraw the command from the point machines.
    ''' </summary>
    Private Sub RtsEnter_WAITING()
        SimCore.EnterState("8a0f6d42-5b0e-4d59-9a1c-3f7c2e1b6a01", "WAITING")
        RtsCurrent_F_Control_Point = RtsF_Control_Point_States.RtsF_Control_Point_States_WAITING
        RequiredPMPosition = "UNCOMMANDED"
        d21out_Required_PM_Position.SetValue(RequiredPMPosition)
    End Sub
    Private Sub RtsEnter_NO_MOVEMENT()
        SimCore.EnterState("8a0f6d42-5b0e-4d59-9a1c-3f7c2e1b6a02", "NO_MOVEMENT")
        RtsCurrent_F_Control_Point = RtsF_Control_Point_States.RtsF_Control_Point_States_NO_MOVEMENT
        RequiredPMPosition = "UNCOMMANDED"
        d21out_Required_PM_Position.SetValue(RequiredPMPosition)
    End Sub
    Private Sub RtsEnter_MOVING(ByVal Position As String)
        SimCore.EnterState("8a0f6d42-5b0e-4d59-9a1c-3f7c2e1b6a03", "MOVING")
        RtsCurrent_F_Control_Point = RtsF_Control_Point_States.RtsF_Control_Point_States_MOVING
        RequiredPMPosition = Position
        d21out_Required_PM_Position.SetValue(RequiredPMPosition)
    End Sub
    Private Sub RtsEnter_REDRIVING(ByVal Position As String)
        SimCore.EnterState("8a0f6d42-5b0e-4d59-9a1c-3f7c2e1b6a04", "REDRIVING")
        RtsCurrent_F_Control_Point = RtsF_Control_Point_States.RtsF_Control_Point_States_REDRIVING
        RequiredPMPosition = Position
        d21out_Required_PM_Position.SetValue(RequiredPMPosition)
    End Sub

    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
        CurrentTime = NewCurrentTime
        TTL = CType(10000.0, Duration)
    End Sub

    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        ' The initial entry lands in WAITING; the EST EfeS state decides when commands are taken.
        If (Not (SMStarted)) Then
            RtsEnter_WAITING()
            SMStarted = True
        End If
        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub

    Public Sub RunChangeEvents()
        Dim EstState As String = d51in_EST_EfeS_State.GetLatchedValue
        Dim Required As String = d10in_Required_Point_Position.GetLatchedValue
        Dim Observed As String = d14in_Observed_Point_Position.GetLatchedValue
        Dim t1 As Boolean = (EstState = "NO_OPERATING_VOLTAGE" Or EstState = "BOOTING" Or EstState = "FALLBACK_MODE")
        ChgFlg1 = EvalTrigger(t1, ChgFlgLast1)
        ' A new required position is LEFT or RIGHT set on d10 in the last step, also when equal to the last one.
        Dim t2 As Boolean = ((Required = "LEFT" Or Required = "RIGHT") And d10in_Required_Point_Position.HasNewValue)
        ChgFlg2 = t2
        Dim t3 As Boolean = d13in_Observed_Movement_Failed.GetLatchedValue
        ChgFlg3 = EvalTrigger(t3, ChgFlgLast3)
        ChgFlgLast1 = t1
        ChgFlgLast3 = t3

        If ChgFlg1 Then
            RtsEnter_WAITING()
            Exit Sub
        End If
        Select Case RtsCurrent_F_Control_Point
            Case RtsF_Control_Point_States.RtsF_Control_Point_States_WAITING
                ' Commands are taken again once the EST EfeS is operational.
                If EstState = "OPERATIONAL" Then RtsEnter_NO_MOVEMENT()
            Case RtsF_Control_Point_States.RtsF_Control_Point_States_NO_MOVEMENT
                ' A point that cannot move, or already stands in the required position, is not driven.
                If ChgFlg2 And d11in_Observed_Ability_To_Move.GetLatchedValue <> "UNABLE_TO_MOVE" And Observed <> Required Then
                    RtsEnter_MOVING(Required)
                End If
            Case RtsF_Control_Point_States.RtsF_Control_Point_States_MOVING
                If ChgFlg2 And Required <> RequiredPMPosition And d11in_Observed_Ability_To_Move.GetLatchedValue <> "UNABLE_TO_MOVE" Then
                    ' A new opposite command turns the point machines round; the same one again changes nothing.
                    RtsEnter_MOVING(Required)
                ElseIf Observed = RequiredPMPosition Then
                    RtsEnter_NO_MOVEMENT()
                ElseIf ChgFlg3 Then
                    Dim LastEnd As String = d19in_Observed_Last_Point_End_Position.GetLatchedValue
                    If D18in_Con_Use_Redrive.GetLatchedValue And (LastEnd = "LEFT" Or LastEnd = "RIGHT") Then
                        RtsEnter_REDRIVING(LastEnd)
                    Else
                        RtsEnter_NO_MOVEMENT()
                    End If
                ElseIf d11in_Observed_Ability_To_Move.GetLatchedValue = "UNABLE_TO_MOVE" Then
                    RtsEnter_NO_MOVEMENT()
                End If
            Case RtsF_Control_Point_States.RtsF_Control_Point_States_REDRIVING
                ' A redrive is tried once: it ends in its end position, on a second failure or on a
                ' new command.
                If ChgFlg2 And d11in_Observed_Ability_To_Move.GetLatchedValue <> "UNABLE_TO_MOVE" Then
                    RtsEnter_MOVING(Required)
                ElseIf Observed = RequiredPMPosition Or ChgFlg3 Then
                    RtsEnter_NO_MOVEMENT()
                End If
        End Select
        ChgFlg1 = False
        ChgFlg2 = False
        ChgFlg3 = False
    End Sub

    ''' <summary>
    ''' Rising edge: True only when the last value is False and the new one is True.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        EvalTrigger = (ExprValue And Not LastExprValue)
    End Function

    Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
        Return TheQueue
    End Function

    Protected Class F_Control_PointSMQueue
        Inherits SMQueue
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim Inst As F_Control_Point = CType(Target, F_Control_Point)
            Inst.Sender = Msg.GetSender
        End Sub
    End Class

    Public Class TypeConverter
        Inherits TypeConverterBase
    End Class
End Class
End Namespace
