' Defines a State-kind event reporting one functional status value, held in a field named
' ReportedActivationlStatusState. It is built with that value or with only a sender. Copy pulls
' the value from another Msg_LC_Functional_Status and flags a change, and ToText appends it to
' shared text.
Imports SMSupport
Imports SySimFWK
Imports Simulation_Package

Namespace Collection_of_signal_events.LC_Events
<Serializable()> _
Friend Class Msg_LC_Functional_Status
    Inherits SMEventMessage

    Implements ICopyable, ITextable

    Public Const Id As Integer = 120
    ''' <summary>
    ''' Stays at its type's default after New(Sndr).
    ''' </summary>
    Public ReportedActivationlStatusState As FunctionalStatusState

    Public Sub New(ByVal ReportedActivationlStatusState As FunctionalStatusState)
        MyBase.New(Id, Nothing)
        Me.ReportedActivationlStatusState = ReportedActivationlStatusState
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "8dd37128-1fa9-423e-be86-43cdb970f22b"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "LC Events.Msg_LC_Functional_Status"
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
            With CType(POrigin, Msg_LC_Functional_Status)
                ' Returns True only if the origin's value differed and was copied. An equal value
                ' leaves the result False.
                If ReportedActivationlStatusState <> .ReportedActivationlStatusState Then ReportedActivationlStatusState = .ReportedActivationlStatusState : result = True
            End With
        End If
        Return result
    End Function


    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText

        If ShowContainment Then Txt += "("

        ' Txt = "x" with ShowContainment False gains "," before the value, while an empty Txt
        ' gains nothing.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt += ","
        Call ODataUtils.ToText(ReportedActivationlStatusState, Txt, False)

        If ShowContainment Then Txt += ")"
    End Sub

#End Region


End Class

End Namespace
