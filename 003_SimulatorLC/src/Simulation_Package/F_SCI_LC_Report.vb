Namespace Simulation_Package
''' <summary>
''' EfeS side of the level-crossing reports (base of Block3). On Start_Status_Report from F_SCI it
''' sends the current LC status on P2out and answers Status_Report_Completed on p3inout; while the
''' PDI stays connected it reports every change of its inputs on P2out.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> Public Class F_SCI_LC_Report
    Implements SMSupport.SMQueued

    ''' <summary>
    ''' NotIn_F_SCI_LC_Report is set only by SMGTerminate. The other two states decide whether
    ''' SMQueueStep checks the connection and forwards input changes.
    ''' </summary>
    Public Enum RtsF_SCI_LC_Report_States
        NotIn_F_SCI_LC_Report
        INTERFACE_CONNECTION_NOT_ESTABLISHED
        SENDING_LC_REPORTS
    End Enum

    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    Private RtsCurrent_F_SCI_LC_Report As RtsF_SCI_LC_Report_States
    Protected Sender As Object

    Protected d1in_Receive_LC_State As OInputPort(Of String)
    Protected d3in_LCPF_Protection_State As OInputPort(Of String)
    Protected d4in_Obstacle_Detection_Status As OInputPort(Of String)
    Protected d50in_PDI_Connection_State As OInputPort(Of String)
    Protected d61in_LC_Failure_Status As OInputPort(Of String)
    Protected d62in_LCPF_Failure_Status As OInputPort(Of String)
    Protected d6in_LC_Monitoring_Status As OInputPort(Of String)
    Protected d75in_LC_Failure_Status As OInputPort(Of String)
    Protected d7in_Detection_Element_Status As OInputPort(Of String)
    Protected d81in_Local_Operation_Handover As OInputPort(Of String)
    Protected d82in_Local_Operation_Handover As OInputPort(Of String)
    Protected d9in_Changed_Monitoring_State As OInputPort(Of String)
    Protected P2out As OOutputPort(Of SCI_LC_Report)
    Protected p3inout As OInputOutputPort(Of F_SCI_Specific)

    ' Input values seen at the previous step, in the order of InputValues.
    Private LastValues() As String
    ''' <summary>
    ''' Failure status held between steps. NoteFailure updates it from inputs 3 to 5, and
    ''' ReportInput(3) sends both values in one message.
    ''' </summary>
    Private NonCritical As NonCriticalFailureStatusState
    Private Critical As CriticalFailureStatusState

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Starts by waiting for the interface and takes the first input snapshot, so inputs already
    ''' set at start-up do not count as changes. A failure input already set here does not reach
    ''' NoteFailure until it changes again.
    ''' </summary>
    Public Sub SMGInitialize(Optional ByVal SingleStep As Boolean = False)
        RtsCurrent_F_SCI_LC_Report = RtsF_SCI_LC_Report_States.INTERFACE_CONNECTION_NOT_ESTABLISHED
        LastValues = InputValues()
        NonCritical = NonCriticalFailureStatusState.NoNonCriticalFailureIsPresent
        Critical = CriticalFailureStatusState.NoCriticalFailureIsPresent
        SimCore.EnterState("F_SCI_LC_Report.1", "INTERFACE_CONNECTION_NOT_ESTABLISHED")
    End Sub

    ''' <summary>
    ''' With NotIn set, SMQueueStep still notes failure changes but no longer checks the connection
    ''' or reports changes, unless a dispatched Start_Status_Report moves it to SENDING_LC_REPORTS.
    ''' </summary>
    Public Sub SMGTerminate()
        RtsCurrent_F_SCI_LC_Report = RtsF_SCI_LC_Report_States.NotIn_F_SCI_LC_Report
    End Sub

    Public Sub SMQueueStep(ByVal CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
        Dim Values() As String = InputValues()
        ' Failure changes are noted before the queue is dispatched, so a full report started in
        ' this step already carries them. They are noted in every state, so the failure status is
        ' current whenever reports start.
        For i As Integer = 3 To 5
            If Values(i) <> LastValues(i) Then NoteFailure(Values(i))
        Next
        GetQueue().DispatchAllExisting(Me)
        If RtsCurrent_F_SCI_LC_Report = RtsF_SCI_LC_Report_States.SENDING_LC_REPORTS Then
            Dim Connection As String = d50in_PDI_Connection_State.GetLatchedValue
            ' Any other connection value, including an empty one, drops back to waiting. Changes
            ' seen in this step are then not reported, but they still end up in LastValues and so
            ' will not be reported later either.
            If Connection <> "ESTABLISHED" And Connection <> "SENDING_STATUS" Then
                RtsCurrent_F_SCI_LC_Report = RtsF_SCI_LC_Report_States.INTERFACE_CONNECTION_NOT_ESTABLISHED
                SimCore.EnterState("F_SCI_LC_Report.1", "INTERFACE_CONNECTION_NOT_ESTABLISHED")
            Else
                ' Inputs carried by the same message (see ReportInput) send it once.
                Dim Groups() As Integer = {0, 0, 2, 3, 3, 3, 6, 6, 8, 9, 10}
                Dim Reported As New List(Of Integer)
                For i As Integer = 0 To Values.Length - 1
                    ' If RtsStart_Status_Report ran during dispatch, LastValues is its fresh
                    ' snapshot, so inputs it already reported are not sent twice. Example: inputs
                    ' 4 and 5 both change; Groups maps both to 3, so one Msg_LC_Failure_Status
                    ' goes out.
                    If Values(i) <> LastValues(i) And Not Reported.Contains(Groups(i)) Then
                        Reported.Add(Groups(i))
                        ReportInput(Groups(i))
                    End If
                Next
            End If
        End If
        ' Values was read before dispatch, so it replaces any snapshot RtsStart_Status_Report took
        ' during this step.
        LastValues = Values
    End Sub

    ''' <summary>
    ''' Start_Status_Report: the complete status goes out first, then Status_Report_Completed.
    ''' </summary>
    Public Sub RtsStart_Status_Report()
        ' Indices 1, 4, 5 and 7 are carried by the messages for 0, 3 and 6. Index 10 is left out,
        ' so a local request is sent only on a later change while reports are being sent.
        For Each i As Integer In {0, 2, 3, 6, 8, 9}
            ReportInput(i)
        Next
        RtsCurrent_F_SCI_LC_Report = RtsF_SCI_LC_Report_States.SENDING_LC_REPORTS
        SimCore.EnterState("F_SCI_LC_Report.2", "SENDING_LC_REPORTS")
        ' Taken after the full report, so the next SMQueueStep sends only changes made after it.
        LastValues = InputValues()
        p3inout.SendEvent(New Status_Report_Completed())
    End Sub

    ''' <summary>
    ''' Index order differs from the field order: 1 is d3, 3 to 5 are the failure inputs, 6 and 7
    ''' are d6 and d9, 8 is d7, and 9 and 10 are d81 and d82. Groups, the loop in
    ''' RtsStart_Status_Report and ReportInput rely on this order.
    ''' </summary>
    Private Function InputValues() As String()
        Return {d1in_Receive_LC_State.GetLatchedValue, d3in_LCPF_Protection_State.GetLatchedValue,
                d4in_Obstacle_Detection_Status.GetLatchedValue, d61in_LC_Failure_Status.GetLatchedValue,
                d62in_LCPF_Failure_Status.GetLatchedValue, d75in_LC_Failure_Status.GetLatchedValue,
                d6in_LC_Monitoring_Status.GetLatchedValue, d9in_Changed_Monitoring_State.GetLatchedValue,
                d7in_Detection_Element_Status.GetLatchedValue, d81in_Local_Operation_Handover.GetLatchedValue,
                d82in_Local_Operation_Handover.GetLatchedValue}
    End Function

    ''' <summary>
    ''' Sends the message whose first input is number I in InputValues; an input without a known
    ''' value sends nothing.
    ''' </summary>
    Private Sub ReportInput(ByVal I As Integer)
        Dim V As String = InputValues()(I)
        Select Case I
            Case 0
                Dim Protection As String = d3in_LCPF_Protection_State.GetLatchedValue
                ' Example: Deactivated with protection Protected sends DeactivatingAndUnprotected.
                ' Activated with any protection other than Protected, including empty, sends
                ' ActivatedAndUnprotected. An unlisted LC state sends nothing.
                Select Case d1in_Receive_LC_State.GetLatchedValue
                    Case "Activated"
                        If Protection = "Protected" Then
                            P2out.SendEvent(New Msg_LC_Functional_Status(FunctionalStatusState.ActivatedAndProtected))
                        Else
                            P2out.SendEvent(New Msg_LC_Functional_Status(FunctionalStatusState.ActivatedAndUnprotected))
                        End If
                    Case "Deactivated"
                        If Protection = "Idle" Or Protection = "" Then
                            P2out.SendEvent(New Msg_LC_Functional_Status(FunctionalStatusState.DeactivatedAndIdle))
                        Else
                            P2out.SendEvent(New Msg_LC_Functional_Status(FunctionalStatusState.DeactivatingAndUnprotected))
                        End If
                    Case "Pre Activated"
                        P2out.SendEvent(New Msg_LC_Functional_Status(FunctionalStatusState.PreActivated))
                    Case "Isolated"
                        P2out.SendEvent(New Msg_LC_Functional_Status(FunctionalStatusState.IsolatedLC))
                End Select
            Case 2
                If V = "No obstacle in the conflict area" Then
                    P2out.SendEvent(New Msg_Obstacle_Detection_Status(ObstacleDetectionStatusState.NoObstacleInTheConflictArea))
                ElseIf V = "Obstacle detected in the conflict area" Then
                    P2out.SendEvent(New Msg_Obstacle_Detection_Status(ObstacleDetectionStatusState.ObstacleInTheConflictArea))
                End If
            Case 3
                ' Both stored values go out together, whichever failure input changed.
                P2out.SendEvent(New Msg_LC_Failure_Status(NonCritical, Critical))
            Case 6
                ' Unlike the other cases, this message is always sent. An unknown monitoring value
                ' gives TimeOverrunIsNotApplicable, and any value other than Monitoring Parameter
                ' Set 2 gives set 1.
                Dim Overrun As TimeOverrunState = TimeOverrunState.TimeOverrunIsNotApplicable
                If d6in_LC_Monitoring_Status.GetLatchedValue = "Closure time overrun occurred" Then
                    Overrun = TimeOverrunState.ClosureTimeOverrunOccured
                ElseIf d6in_LC_Monitoring_Status.GetLatchedValue = "No Closure time overrun" Then
                    Overrun = TimeOverrunState.NoClosureTimeOverrun
                End If
                Dim ParameterSet As ChangendMonitoringStatus = ChangendMonitoringStatus.MonitoringParameterSet1
                If d9in_Changed_Monitoring_State.GetLatchedValue = "Monitoring Parameter Set 2" Then
                    ParameterSet = ChangendMonitoringStatus.MonitoringParameterSet2
                End If
                P2out.SendEvent(New Msg_LC_Monitoring_Status(Overrun, ParameterSet))
            Case 8
                If V = "Vacant" Then
                    P2out.SendEvent(New Msg_Detection_Element_Status(DetectionElementStatusState.DetectionElementIsVacant))
                ElseIf V = "Occupied" Then
                    P2out.SendEvent(New Msg_Detection_Element_Status(DetectionElementStatusState.DetectionElementIsOccupied))
                ElseIf V = "Failed" Then
                    P2out.SendEvent(New Msg_Detection_Element_Status(DetectionElementStatusState.DetectionElementIsFailed))
                End If
            Case 9
                If V = "Allow handover to local operator" Then
                    P2out.SendEvent(New Msg_Local_Operation_Handover(LocalOperationHandoverState.AllowHandovertoLocalOperator))
                ElseIf V = "Return handover from local operator" Then
                    P2out.SendEvent(New Msg_Local_Operation_Handover(LocalOperationHandoverState.ReturnHandoverFromLocalOperator))
                End If
            ' Index 10 reads d82 but produces a local request message, not a handover.
            Case 10
                If V = "Request to activate the level Crossing" Then
                    P2out.SendEvent(New Msg_Local_Request(LocalRequestState.LocalRequestToActivateTheLevelCrossing))
                ElseIf V = "Request to deactivate the level Crossing" Then
                    P2out.SendEvent(New Msg_Local_Request(LocalRequestState.LocalRequestToDeactivateTheLevelCrossing))
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The failure inputs each carry the latest critical or non-critical event; both states are kept.
    ''' </summary>
    Private Sub NoteFailure(ByVal V As String)
        ' Each text changes only one of the two states, and unknown text changes neither. Example:
        ' input 4 changes to A non critical failure is present while Critical keeps its last
        ' value, so the next failure report shows both.
        Select Case V
            Case "A critical failure is present"
                Critical = CriticalFailureStatusState.ACriticalFailureIsPresent
            Case "No critical failure present"
                Critical = CriticalFailureStatusState.NoCriticalFailureIsPresent
            Case "A non critical failure is present"
                NonCritical = NonCriticalFailureStatusState.ANonCriticalFailureIsPresent
            Case "No non critical failure present"
                NonCritical = NonCriticalFailureStatusState.NoNonCriticalFailureIsPresent
        End Select
    End Sub

    ''' <summary>
    ''' Holds messages until SMQueueStep dispatches them, after failure changes are noted and before
    ''' the connection check.
    ''' </summary>
    Private TheQueue As New F_SCI_LC_ReportSMQueue()

    Public Overridable Function GetQueue() As SMQueue Implements SMQueued.GetQueue
        GetQueue = TheQueue
    End Function

    Protected Class F_SCI_LC_ReportSMQueue
        Inherits SMQueue

        Public Overrides Sub DispatchOne(ByVal Target As SMQueued, ByVal Msg As SMMessage)
            Dim tar As F_SCI_LC_Report = Target
            tar.Sender = Msg.GetSender
            ' Only Start_Status_Report has a handler. Any other id is dropped after Sender has
            ' been set.
            Select Case Msg.GetId
                Case Start_Status_Report.Id
                    tar.RtsStart_Status_Report()
            End Select
        End Sub
    End Class

End Class
End Namespace
