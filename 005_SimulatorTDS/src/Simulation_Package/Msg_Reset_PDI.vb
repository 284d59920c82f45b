' Defines an event message numbered 16 that carries one reset reason. Callers create it either
' with a reason, leaving the sender Nothing, or with a sender, leaving the reason at its type's
' default. Copy transfers the reason and reports whether it changed, and ToText appends it to a
' comma-separated text.
Imports SMSupport
Imports SySimFWK

Namespace Simulation_Package
<Serializable()> _
Class Msg_Reset_PDI
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable
    ''' <summary>
    ''' The only payload; Copy and ToText both work on it.
    ''' </summary>
    Public ReportedResetReason As ResetReason
    Public Const Id As Integer = 16

    ''' <summary>
    ''' Passes Nothing as the sender, so a message built this way has no sender recorded.
    ''' </summary>
    Public Sub New(ByVal ReportedResetReason As ResetReason)
        MyBase.New(16, Nothing)
        Me.ReportedResetReason = ReportedResetReason
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "59f44418-b2ea-4434-a5dc-da0f853a262b"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Msg_Reset_PDI"
    End Function

    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.SM_EventMsg
    End Function

    ''' <summary>
    ''' The reason is not set here and keeps the default value of its type.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(16, Sndr)
    End Sub

    ''' <summary>
    ''' Returns True only when the reason actually differed, so copying from an equal message
    ''' reports no change.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

        Dim Modified As Boolean = False

        If POrigin IsNot Nothing Then

            ' A non-null argument of another type makes DirectCast throw InvalidCastException.
            Dim Origin As Msg_Reset_PDI = DirectCast(POrigin, Msg_Reset_PDI)

            If Me.ReportedResetReason <> Origin.ReportedResetReason Then
                Me.ReportedResetReason = Origin.ReportedResetReason
                Modified = True
            End If

        End If

        Return Modified

    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt = Txt & "("
        End If

        ' Adds a separator unless the text is empty or a bracket was just opened: "x" with
        ' ShowContainment False becomes "x," before the reason, while "x" with True becomes "x("
        ' with no comma.
        If Txt <> "" AndAlso Not Txt.EndsWith("(") Then
            Txt = Txt & ","
        End If
        ' The reason's own text is written without brackets of its own.
        SySimFWK.ODataUtils.ToText(Me.ReportedResetReason, Txt, False)

        If ShowContainment Then
            Txt = Txt & ")"
        End If
    End Sub

End Class
End Namespace
