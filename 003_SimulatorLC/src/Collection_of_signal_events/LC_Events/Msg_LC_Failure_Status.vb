' Reports two failure states, non-critical and critical, in a single State-kind event. The
' two-argument constructor sets both together. Copy transfers each one independently from another
' Msg_LC_Failure_Status and returns True if either changed, and ToText writes them in declaration
' order as comma-separated items.
Imports SMSupport
Imports SySimFWK
Imports Simulation_Package

Namespace Collection_of_signal_events.LC_Events
<Serializable()> _
Friend Class Msg_LC_Failure_Status
    Inherits SMEventMessage

    Implements ICopyable, ITextable

    Public Const Id As Integer = 119
    Public ReportedNonCriticalFailureState As NonCriticalFailureStatusState
    Public ReportedCriticalFailureState As CriticalFailureStatusState

    ''' <summary>
    ''' Argument order matches field order: non-critical first, critical second.
    ''' </summary>
    Public Sub New(ByVal ReportedNonCriticalFailureState As NonCriticalFailureStatusState, ByVal ReportedCriticalFailureState As CriticalFailureStatusState)
        MyBase.New(Id, Nothing)
        Me.ReportedNonCriticalFailureState = ReportedNonCriticalFailureState
        Me.ReportedCriticalFailureState = ReportedCriticalFailureState
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "e7aa22f0-e7a5-494d-a418-be0d257f0ad8"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "LC Events.Msg_LC_Failure_Status"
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
            With CType(POrigin, Msg_LC_Failure_Status)
                ' The two checks are separate statements, so a change in the first does not stop
                ' the second from being copied.
                If ReportedNonCriticalFailureState <> .ReportedNonCriticalFailureState Then ReportedNonCriticalFailureState = .ReportedNonCriticalFailureState : result = True
                ' Example: this instance holds (A,B) and the origin holds (A,C). The first field
                ' is left alone, the second is set to C, and True is returned.
                If ReportedCriticalFailureState <> .ReportedCriticalFailureState Then ReportedCriticalFailureState = .ReportedCriticalFailureState : result = True
            End With
        End If
        Return result
    End Function


    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText

        If ShowContainment Then Txt += "("

        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt += ","
        Call ODataUtils.ToText(ReportedNonCriticalFailureState, Txt, False)

        ' Separates the critical state from the non-critical one written just before. No comma is
        ' added if nothing was written and Txt still ends with "(".
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt += ","
        Call ODataUtils.ToText(ReportedCriticalFailureState, Txt, False)

        If ShowContainment Then Txt += ")"
    End Sub

#End Region


End Class

End Namespace
