' Carries a reported detection element status state as a State-kind event. The value is set by the
' one-argument constructor or copied from another Msg_Detection_Element_Status, with Copy
' returning whether it changed. ToText renders it as a single item, in brackets when containment
' is requested.
Imports SMSupport
Imports SySimFWK
Imports Simulation_Package

Namespace Collection_of_signal_events.LC_Events
<Serializable()> _
Friend Class Msg_Detection_Element_Status
    Inherits SMEventMessage

    Implements ICopyable, ITextable

    Public Const Id As Integer = 118
    ''' <summary>
    ''' Keeps its type's default when the instance is made with New(Sndr).
    ''' </summary>
    Public ReportedDetectionElementStatusState As DetectionElementStatusState

    Public Sub New(ByVal ReportedDetectionElementStatusState As DetectionElementStatusState)
        MyBase.New(Id, Nothing)
        Me.ReportedDetectionElementStatusState = ReportedDetectionElementStatusState
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "b77cddaa-3391-4a44-a7bb-eabbc50857a9"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "LC Events.Msg_Detection_Element_Status"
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
            With CType(POrigin, Msg_Detection_Element_Status)
                ' There is a single field, so the result is True exactly when this assignment
                ' happens.
                If ReportedDetectionElementStatusState <> .ReportedDetectionElementStatusState Then ReportedDetectionElementStatusState = .ReportedDetectionElementStatusState : result = True
            End With
        End If
        Return result
    End Function


    ''' <summary>
    ''' Called with ShowContainment True on empty text, the output is "(" followed by what
    ''' ODataUtils.ToText writes, then ")". No comma appears, because the check runs right after the
    ''' opening bracket and sees a trailing "(".
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText

        If ShowContainment Then Txt += "("

        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt += ","
        Call ODataUtils.ToText(ReportedDetectionElementStatusState, Txt, False)

        If ShowContainment Then Txt += ")"
    End Sub

#End Region


End Class

End Namespace
