' Payload-free message, Id 19, in the Internal subsystem events group. Unlike the other message
' classes in this document, it reports its kind as ErrorMessage rather than EventMessage.
Imports Generic_Adjacent_System_Simulator
Imports SMSupport

Namespace Global.Generic_Functions.Internal_subsystem_events
' ORIGINAL STUDIO ID: c90aa269-155e-4246-8fea-40ddb54ef496
'''<summary>
'''MESSAGE: Content Telegram Error
'''</summary>
<Serializable>
Friend Class Content_Telegram_Error
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable

    Public Const Id As Integer = 19

    Public Overrides Function GetStudioId() As String
        Return "c90aa269-155e-4246-8fea-40ddb54ef496"
    End Function

    Public Overrides Function GetMessageName() As String
        ' The name uses spaces, "Content Telegram Error", rather than the underscored class name.
        Return "Internal subsystem events.Content Telegram Error"
    End Function

    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.ErrorMessage
    End Function

    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Always returns False; there are no fields.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            Dim Casted As Content_Telegram_Error = POrigin
        End If
    End Function

    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        ' Only "()" is appended, and only when ShowContainment is True; otherwise Txt is
        ' unchanged.
        If ShowContainment Then Txt = Txt + "("
        If ShowContainment Then Txt = Txt + ")"
    End Sub

End Class
End Namespace
