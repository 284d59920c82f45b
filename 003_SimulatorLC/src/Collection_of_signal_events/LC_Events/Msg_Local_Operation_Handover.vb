' Carries one reported local operation handover state as a State-kind event. The value comes from
' the constructor or from Copy, which takes it from another Msg_Local_Operation_Handover and
' returns whether it changed. ToText adds it to comma-separated text, in brackets if containment
' is asked for.
Imports SMSupport
Imports SySimFWK
Imports Simulation_Package

Namespace Collection_of_signal_events.LC_Events
<Serializable()> _
Friend Class Msg_Local_Operation_Handover
    Inherits SMEventMessage

    Implements ICopyable, ITextable

    Public Const Id As Integer = 122
    ''' <summary>
    ''' Left at its type's default by New(Sndr).
    ''' </summary>
    Public ReportedLocalOperationHandoverState As LocalOperationHandoverState

    Public Sub New(ByVal ReportedLocalOperationHandoverState As LocalOperationHandoverState)
        MyBase.New(Id, Nothing)
        Me.ReportedLocalOperationHandoverState = ReportedLocalOperationHandoverState
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "28156a81-60b9-43d4-9516-2ed8890ad9fb"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "LC Events.Msg_Local_Operation_Handover"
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
            ' An origin of another class makes the cast throw. An origin of Nothing returns False
            ' without touching the field.
            With CType(POrigin, Msg_Local_Operation_Handover)
                If ReportedLocalOperationHandoverState <> .ReportedLocalOperationHandoverState Then ReportedLocalOperationHandoverState = .ReportedLocalOperationHandoverState : result = True
            End With
        End If
        Return result
    End Function


    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText

        If ShowContainment Then Txt += "("

        ' Preceding text gets a comma unless it is empty or ends in "(". For example, "A" becomes
        ' "A," before the value is written.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt += ","
        Call ODataUtils.ToText(ReportedLocalOperationHandoverState, Txt, False)

        If ShowContainment Then Txt += ")"
    End Sub

#End Region


End Class

End Namespace
