' Reports a time overrun state together with a changed monitoring parameter in one State-kind
' event. The two-argument constructor sets both. Copy updates each field that differs in another
' Msg_LC_Monitoring_Status and returns True if at least one did, and ToText lists the two in
' order, separated by a comma.
Imports SMSupport
Imports SySimFWK
Imports Simulation_Package

Namespace Collection_of_signal_events.LC_Events
<Serializable()> _
Friend Class Msg_LC_Monitoring_Status
    Inherits SMEventMessage

    Implements ICopyable, ITextable

    Public Const Id As Integer = 121
    Public ReportedTimeOverrunState As TimeOverrunState
    ''' <summary>
    ''' Typed as ChangendMonitoringStatus. Like the other field, it keeps its default when New(Sndr)
    ''' is used.
    ''' </summary>
    Public ReportedChangedMonitoringParameter As ChangendMonitoringStatus

    Public Sub New(ByVal ReportedTimeOverrunState As TimeOverrunState, ByVal ReportedChangedMonitoringParameter As ChangendMonitoringStatus)
        MyBase.New(Id, Nothing)
        Me.ReportedTimeOverrunState = ReportedTimeOverrunState
        Me.ReportedChangedMonitoringParameter = ReportedChangedMonitoringParameter
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "565e0899-60ff-43b9-953a-7748748fe59e"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "LC Events.Msg_LC_Monitoring_Status"
    End Function

    Public Overrides Function GetMessageKind() As SMMessageType
        Return SMMessageType.State
    End Function
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

#Region "Protocol Management"
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

        Dim result As Boolean = False
        If POrigin IsNot Nothing Then
            With CType(POrigin, Msg_LC_Monitoring_Status)
                ' Each field is compared and copied on its own line, and both lines run regardless
                ' of the first outcome.
                If ReportedTimeOverrunState <> .ReportedTimeOverrunState Then ReportedTimeOverrunState = .ReportedTimeOverrunState : result = True
                If ReportedChangedMonitoringParameter <> .ReportedChangedMonitoringParameter Then ReportedChangedMonitoringParameter = .ReportedChangedMonitoringParameter : result = True
            End With
        End If
        Return result
    End Function


    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText

        If ShowContainment Then Txt += "("

        ' Example: ShowContainment True on empty Txt gives "(", then what ODataUtils writes for
        ' the overrun state, then ",", then what it writes for the parameter, then ")".
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt += ","
        Call ODataUtils.ToText(ReportedTimeOverrunState, Txt, False)

        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt += ","
        Call ODataUtils.ToText(ReportedChangedMonitoringParameter, Txt, False)

        If ShowContainment Then Txt += ")"
    End Sub

#End Region


End Class

End Namespace
