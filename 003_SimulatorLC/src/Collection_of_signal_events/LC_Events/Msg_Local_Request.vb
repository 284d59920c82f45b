' Defines a State-kind event holding one reported local request state. Senders create it with the
' value. Copy refreshes that value from another Msg_Local_Request and tells whether it changed,
' and ToText appends it as a single item to shared text.
Imports SMSupport
Imports SySimFWK
Imports Simulation_Package

Namespace Collection_of_signal_events.LC_Events
<Serializable()> _
Friend Class Msg_Local_Request
    Inherits SMEventMessage

    Implements ICopyable, ITextable

    Public Const Id As Integer = 123
    ''' <summary>
    ''' Keeps its type's default when only a sender is given to the constructor.
    ''' </summary>
    Public ReportedLocalRequestState As LocalRequestState

    Public Sub New(ByVal ReportedLocalRequestState As LocalRequestState)
        MyBase.New(Id, Nothing)
        Me.ReportedLocalRequestState = ReportedLocalRequestState
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "98a33d43-feb2-460c-9b5c-6a6e052a2d45"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "LC Events.Msg_Local_Request"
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
            With CType(POrigin, Msg_Local_Request)
                ' If this instance holds P and the origin holds Q, the field becomes Q and True is
                ' returned. P against P returns False.
                If ReportedLocalRequestState <> .ReportedLocalRequestState Then ReportedLocalRequestState = .ReportedLocalRequestState : result = True
            End With
        End If
        Return result
    End Function


    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText

        If ShowContainment Then Txt += "("

        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then Txt += ","
        Call ODataUtils.ToText(ReportedLocalRequestState, Txt, False)

        ' Closes the bracket opened above, so the output stays balanced when ShowContainment is
        ' True.
        If ShowContainment Then Txt += ")"
    End Sub

#End Region


End Class

End Namespace
