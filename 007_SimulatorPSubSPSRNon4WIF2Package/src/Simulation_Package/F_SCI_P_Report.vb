Imports SMSupport
Imports SimSupport

Namespace Simulation_Package
''' <summary>
''' Point side reports on P9out. When the PDI secondary asks for the status report
''' (Start_Status_Report on p3inout) the current point position and, with D15, the ability to move
''' are sent, then Status_Report_Completed goes back on p3inout. From then on every change of the
''' observed (or degraded) point position, every movement failure and every change of the ability
''' to move is reported, until the connection is lost.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class F_SCI_P_Report
    Implements SMQueued

    ''' <summary>
    ''' NotIn holds until the first SMQueueStep. After that the machine alternates between the other
    ''' two states.
    ''' </summary>
    Public Enum RtsF_SCI_P_Report_States
        RtsF_SCI_P_Report_States_INTERFACE_CONNECTION_NOT_ESTABLISHED = 0
        RtsF_SCI_P_Report_States_SENDING_POINT_REPORTS = 1
        RtsF_SCI_P_Report_States_NotIn_F_SCI_P_Report = 2
    End Enum

    ''' <summary>
    ''' SMGInitialize resets this to NotIn, and the first SMQueueStep enters
    ''' INTERFACE_CONNECTION_NOT_ESTABLISHED.
    ''' </summary>
    Private RtsCurrent_F_SCI_P_Report As RtsF_SCI_P_Report_States = RtsF_SCI_P_Report_States.RtsF_SCI_P_Report_States_NotIn_F_SCI_P_Report
    ''' <summary>
    ''' 1 movement failed, 2 connection lost.
    ''' </summary>
    Private ChgFlgLast1 As Boolean
    ''' <summary>
    ''' Set and cleared within one RunChangeEvents call, so it is True only for the step in which
    ''' d13 rises.
    ''' </summary>
    Private ChgFlg1 As Boolean
    ''' <summary>
    ''' Last value of "connection neither ESTABLISHED nor SENDING_STATUS". Its False start lets a
    ''' down connection on the first step count as an edge, which has no effect in the initial
    ''' state.
    ''' </summary>
    Private ChgFlgLast2 As Boolean
    ''' <summary>
    ''' Like ChgFlg1, this is True only inside the RunChangeEvents call in which t2 rises.
    ''' </summary>
    Private ChgFlg2 As Boolean
    ''' <summary>
    ''' Holds the values sent last. Entering SENDING_POINT_REPORTS always calls cOp1 first, so later
    ''' comparisons never see the initial values.
    ''' </summary>
    Private LastPointPosition As String = ""
    Private LastDegradedPointPosition As String = ""
    ''' <summary>
    ''' Refreshed only when D15 is True. If D15 was False on entry and later becomes True, the old
    ''' value is compared, and a differing ability is reported at that step.
    ''' </summary>
    Private LastAbilityToMove As String = ""
    Private CurrentTime As Time
    Private SMStarted As Boolean
    Protected Sender As Object
    Private TheQueue As New F_SCI_P_ReportSMQueue
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    Protected d11in_Observed_Ability_To_Move As SySimFWK.OInputPort(Of String)
    Protected d13in_Observed_Movement_Failed As SySimFWK.OInputPort(Of Boolean)
    Protected d14in_Observed_Point_Position As SySimFWK.OInputPort(Of String)
    Protected D15in_Con_Observe_Ability_To_Move As SySimFWK.OInputPort(Of Boolean)
    Protected d17in_Observed_Degraded_Point_Position As SySimFWK.OInputPort(Of String)
    Protected d50in_PDI_Connection_State As SySimFWK.OInputPort(Of String)
    ''' <summary>
    ''' Start_Status_Report comes in here, and Status_Report_Completed goes back out here.
    ''' </summary>
    Protected p3inout As SySimFWK.OInputOutputPort(Of F_SCI_Specific)
    Protected P9out As SySimFWK.OOutputPort(Of Simulation_Package.SCI_P_2)

    Public Sub New()
        MyBase.New
    End Sub

    ''' <summary>
    ''' The Last* fields are not reset here. A new SENDING_POINT_REPORTS entry overwrites the
    ''' position fields, and the ability field too while D15 is True.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        CurrentTime = New Time
        SMStarted = False
        ' Reset edge memory: if d13 is already True on the first step after initialisation, that
        ' counts as a rising edge.
        ChgFlgLast1 = False
        ChgFlgLast2 = False
        RtsCurrent_F_SCI_P_Report = RtsF_SCI_P_Report_States.RtsF_SCI_P_Report_States_NotIn_F_SCI_P_Report
    End Sub

    ''' <summary>
    ''' Sends nothing and leaves the Last* fields as they are.
    ''' </summary>
    Private Sub RtsEnter_INTERFACE_CONNECTION_NOT_ESTABLISHED()
        SimCore.EnterState("bd7280d4-6f90-44c7-aef8-2c5daef0d071", "INTERFACE_CONNECTION_NOT_ESTABLISHED")
        RtsCurrent_F_SCI_P_Report = RtsF_SCI_P_Report_States.RtsF_SCI_P_Report_States_INTERFACE_CONNECTION_NOT_ESTABLISHED
    End Sub
    ''' <summary>
    ''' The initial reports go out before Status_Report_Completed.
    ''' </summary>
    Private Sub RtsEnter_SENDING_POINT_REPORTS()
        SimCore.EnterState("bd7280d4-6f90-44c7-aef8-2c5daef0d072", "SENDING_POINT_REPORTS")
        RtsCurrent_F_SCI_P_Report = RtsF_SCI_P_Report_States.RtsF_SCI_P_Report_States_SENDING_POINT_REPORTS
        ' Each cOp call records what it sends, so RunChangeEvents reports only later differences
        ' from these initial reports.
        cOp1_Report_Point_Position()
        If D15in_Con_Observe_Ability_To_Move.GetLatchedValue Then cOp2_Report_Ability_To_Move()
        p3inout.SendEvent(New Status_Report_Completed())
    End Sub

    ''' <summary>
    ''' Both inputs travel in one message. A change in either one re-sends both.
    ''' </summary>
    Public Sub cOp1_Report_Point_Position()
        LastPointPosition = d14in_Observed_Point_Position.GetLatchedValue
        LastDegradedPointPosition = d17in_Observed_Degraded_Point_Position.GetLatchedValue
        P9out.SendEvent(New Msg_Point_Position(LastPointPosition, LastDegradedPointPosition))
    End Sub

    Public Sub cOp2_Report_Ability_To_Move()
        LastAbilityToMove = d11in_Observed_Ability_To_Move.GetLatchedValue
        P9out.SendEvent(New Msg_Ability_To_Move_Point(LastAbilityToMove))
    End Sub

    ''' <summary>
    ''' A start received while reports are already being sent is ignored.
    ''' </summary>
    Public Sub RtsStart_Status_Report()
        ' In NotIn, the message is ignored as well.
        If (RtsCurrent_F_SCI_P_Report = RtsF_SCI_P_Report_States.RtsF_SCI_P_Report_States_INTERFACE_CONNECTION_NOT_ESTABLISHED) Then
            RtsEnter_SENDING_POINT_REPORTS()
        End If
    End Sub

    ''' <summary>
    ''' Dispatch comes before RunChangeEvents. If a start is handled in a step where d13 rises,
    ''' Msg_Movement_Failed follows Status_Report_Completed in that same step. If the connection
    ''' drops in that step, the state returns at once.
    ''' </summary>
    Public Sub SMQueueStep(ByVal CurrentTime As Time, ByRef TTL As Duration)
        If (Not (SMStarted)) Then
            RtsEnter_INTERFACE_CONNECTION_NOT_ESTABLISHED()
            SMStarted = True
        End If
        GetQueue.DispatchAllExisting(Me)
        SMStep(CurrentTime, TTL)
        RunChangeEvents()
    End Sub

    Public Sub RunChangeEvents()
        Dim t1 As Boolean = d13in_Observed_Movement_Failed.GetLatchedValue
        ChgFlg1 = EvalTrigger(t1, ChgFlgLast1)
        ChgFlgLast1 = t1
        Dim Connection As String = d50in_PDI_Connection_State.GetLatchedValue
        ' Changes between ESTABLISHED and SENDING_STATUS keep t2 False, so they raise no edge. If
        ' the connection is already down when reporting starts, no edge fires until it comes up
        ' and drops again.
        Dim t2 As Boolean = (Connection <> "ESTABLISHED" And Connection <> "SENDING_STATUS")
        ChgFlg2 = EvalTrigger(t2, ChgFlgLast2)
        ChgFlgLast2 = t2
        If (RtsCurrent_F_SCI_P_Report = RtsF_SCI_P_Report_States.RtsF_SCI_P_Report_States_SENDING_POINT_REPORTS) Then
            ' Connection loss wins: nothing else is reported in that step.
            If ChgFlg2 Then
                RtsEnter_INTERFACE_CONNECTION_NOT_ESTABLISHED()
            Else
                ' Compared on every step, so intermediate values that last less than a step are
                ' never sent.
                If d14in_Observed_Point_Position.GetLatchedValue <> LastPointPosition _
                            Or d17in_Observed_Degraded_Point_Position.GetLatchedValue <> LastDegradedPointPosition Then
                    cOp1_Report_Point_Position()
                End If
                ' Only the rising edge is reported; d13 staying True does not repeat the message.
                ' An edge in the other state is lost, because the flag is cleared below.
                If ChgFlg1 Then P9out.SendEvent(New Msg_Movement_Failed())
                If D15in_Con_Observe_Ability_To_Move.GetLatchedValue And d11in_Observed_Ability_To_Move.GetLatchedValue <> LastAbilityToMove Then
                    cOp2_Report_Ability_To_Move()
                End If
            End If
        End If
        ' Clearing here keeps an edge from carrying over into the next call.
        ChgFlg1 = False
        ChgFlg2 = False
    End Sub

    ''' <summary>
    ''' Rising edge: True only when the last value is False and the new one is True.
    ''' </summary>
    Public Function EvalTrigger(ByVal ExprValue As Boolean, ByVal LastExprValue As Boolean) As Boolean
        EvalTrigger = (ExprValue And Not LastExprValue)
    End Function

    Public Sub SMStep(ByVal NewCurrentTime As Time, ByRef TTL As Duration)
        CurrentTime = NewCurrentTime
        ' Fixed TTL of 10000.0 on each step; no timer depends on the state.
        TTL = CType(10000.0, Duration)
    End Sub

    Public Sub SMGTerminate()
        SimPrimitives.RtsUnregister(Me)
    End Sub

    Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
        Return TheQueue
    End Function

    ''' <summary>
    ''' Only Start_Status_Report is acted on. Other ids are consumed with just the sender recorded.
    ''' </summary>
    Protected Class F_SCI_P_ReportSMQueue
        Inherits SMQueue
        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim Inst As F_SCI_P_Report = CType(Target, F_SCI_P_Report)
            Inst.Sender = Msg.GetSender
            Select Case Msg.GetId
                Case Start_Status_Report.Id
                    Inst.RtsStart_Status_Report()
            End Select
        End Sub
    End Class

    Public Class TypeConverter
        Inherits TypeConverterBase
    End Class
End Class
End Namespace
