Imports SMSupport
Imports SimSupport

Namespace Simulation_Package
''' <summary>
''' Interlocking side reception of the point reports on P9in. A point position report shows the
''' position on d5 (the degraded position when one is reported) and pulses t4; a movement failure
''' pulses t6; an ability report shows on d8 and pulses t7. When the PDI connection is lost the
''' shown position and ability are cleared.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class S_SCI_P_Recieve
    Implements SMQueued

    ''' <summary>
    ''' Two states only: an instance stays in NotIn_S_SCI_P_Recieve from SMGInitialize until its
    ''' first SMQueueStep enters RECEIVING_REPORTS, and no shown code ever leaves that state.
    ''' </summary>
    Public Enum RtsS_SCI_P_Recieve_States
        RtsS_SCI_P_Recieve_States_RECEIVING_REPORTS = 0
        RtsS_SCI_P_Recieve_States_NotIn_S_SCI_P_Recieve = 1
    End Enum

    Private RtsCurrent_S_SCI_P_Recieve As RtsS_SCI_P_Recieve_States = RtsS_SCI_P_Recieve_States.RtsS_SCI_P_Recieve_States_NotIn_S_SCI_P_Recieve
    ''' <summary>
    ''' Holds last step's "connection lost" value, so RunChangeEvents clears the outputs only on the
    ''' step the connection drops, not on every step it stays down.
    ''' </summary>
    Private ChgFlgLast1 As Boolean
    Private ChgFlg1 As Boolean
    Private CurrentTime As Time
    Private SMStarted As Boolean
    Protected Sender As Object
    Private TheQueue As New S_SCI_P_RecieveSMQueue
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    Protected d50in_PDI_Connection_State As SySimFWK.OInputPort(Of String)
    Protected d5out_Point_Position As SySimFWK.OOutputPort(Of String)
    Protected d8out_Ability_To_Move As SySimFWK.OOutputPort(Of String)
    ''' <summary>
    ''' Reports from P9in reach this instance through TheQueue and are routed by DispatchOne.
    ''' </summary>
    Protected P9in As SySimFWK.OInputPort(Of Simulation_Package.SCI_P_2)
    ''' <summary>
    ''' The three pulse outputs are only ever set True here; nothing in this class sets them back to
    ''' False.
    ''' </summary>
    Protected t4out_Point_Position As SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
    Protected t6out_Movement_Failed As SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
    Protected t7out_Ability_To_Move As SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

    Public Sub New()
        MyBase.New
    End Sub

    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        CurrentTime = New Time
        SMStarted = False
        ChgFlgLast1 = False
        RtsCurrent_S_SCI_P_Recieve = RtsS_SCI_P_Recieve_States.RtsS_SCI_P_Recieve_States_NotIn_S_SCI_P_Recieve
    End Sub

    ''' <summary>
    ''' Clearing d5 and d8 on entry means nothing shows before the first report arrives. SMStarted
    ''' makes this run once per run after each SMGInitialize.
    ''' </summary>
    Private Sub RtsEnter_RECEIVING_REPORTS()
        SimCore.EnterState("ce8391e5-7fa1-45d8-bf09-3d6ebf01e181", "RECEIVING_REPORTS")
        RtsCurrent_S_SCI_P_Recieve = RtsS_SCI_P_Recieve_States.RtsS_SCI_P_Recieve_States_RECEIVING_REPORTS
        d5out_Point_Position.SetValue("")
        d8out_Ability_To_Move.SetValue("")
    End Sub

    Friend Sub RtsMsg_Point_Position(ByVal Msg As Msg_Point_Position)
        ' The degraded value wins only when it is exactly DEGRADED_LEFT or DEGRADED_RIGHT. For
        ' example, reported LEFT with degraded DEGRADED_RIGHT shows DEGRADED_RIGHT, while any
        ' other degraded value, empty included, shows LEFT.
        If Msg.ReportedDegradedPointPosition = "DEGRADED_LEFT" Or Msg.ReportedDegradedPointPosition = "DEGRADED_RIGHT" Then
            d5out_Point_Position.SetValue(Msg.ReportedDegradedPointPosition)
        Else
            d5out_Point_Position.SetValue(Msg.ReportedPointPosition)
        End If
        t4out_Point_Position.SetValue(True)
    End Sub

    ''' <summary>
    ''' The message's fields are not read; a failure report only fires the t6 pulse.
    ''' </summary>
    Friend Sub RtsMsg_Movement_Failed(ByVal Msg As Msg_Movement_Failed)
        t6out_Movement_Failed.SetValue(True)
    End Sub

    Friend Sub RtsMsg_Ability_To_Move_Point(ByVal Msg As Msg_Ability_To_Move_Point)
        d8out_Ability_To_Move.SetValue(Msg.ReportedAbilityToMove)
        t7out_Ability_To_Move.SetValue(True)
    End Sub

    ''' <summary>
    ''' Queued reports are dispatched before RunChangeEvents. If a report and a connection loss fall
    ''' in the same step, the report's d5 and d8 values are wiped, but its pulse stays set.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        If (Not (SMStarted)) Then
            RtsEnter_RECEIVING_REPORTS()
            SMStarted = True
        End If
        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub

    Public Sub RunChangeEvents()
        Dim Connection As String = d50in_PDI_Connection_State.GetLatchedValue
        ' Empty and every state other than ESTABLISHED or SENDING_STATUS count as lost. For
        ' example, ESTABLISHED then CLOSED gives False then True, so the outputs clear once.
        ' Staying CLOSED gives True then True: there is no edge, so later reports still show.
        Dim t1 As Boolean = (Connection <> "ESTABLISHED" And Connection <> "SENDING_STATUS")
        ChgFlg1 = EvalTrigger(t1, ChgFlgLast1)
        ChgFlgLast1 = t1
        If ChgFlg1 Then
            d5out_Point_Position.SetValue("")
            d8out_Ability_To_Move.SetValue("")
        End If
        ' Resetting here keeps the edge flag from carrying into the next step.
        ChgFlg1 = False
    End Sub

    ''' <summary>
    ''' Rising edge: True only when the last value is False and the new one is True.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        EvalTrigger = (ExprValue And Not LastExprValue)
    End Function

    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
        CurrentTime = NewCurrentTime
        ' The same TTL is returned on every step; this class sets no timers of its own.
        TTL = CType(10000.0, Duration)
    End Sub

    Public Sub SMGTerminate()
        SimPrimitives.RtsUnregister(Me)
    End Sub

    Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
        Return TheQueue
    End Function

    Protected Class S_SCI_P_RecieveSMQueue
        Inherits SMQueue
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim Inst As S_SCI_P_Recieve = CType(Target, S_SCI_P_Recieve)
            Inst.Sender = Msg.GetSender
            ' Messages with any other Id set Sender and are otherwise dropped.
            Select Case Msg.GetId
                Case Msg_Point_Position.Id
                    Inst.RtsMsg_Point_Position(CType(Msg, Msg_Point_Position))
                Case Msg_Movement_Failed.Id
                    Inst.RtsMsg_Movement_Failed(CType(Msg, Msg_Movement_Failed))
                Case Msg_Ability_To_Move_Point.Id
                    Inst.RtsMsg_Ability_To_Move_Point(CType(Msg, Msg_Ability_To_Move_Point))
            End Select
        End Sub
    End Class

    Public Class TypeConverter
        Inherits TypeConverterBase
    End Class
End Class
End Namespace
