' Defines a serializable user event message, Id 27, that has no data fields of its own. It can be
' built with or without a sender. Copy and ToText keep the same contract as the other messages,
' but there is nothing to transfer or print.
Namespace Simulation_Package
<Serializable()>
Friend Class PDI_Connection_Started
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable

    Public Const Id As Integer = 27

    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub
    Public Overrides Function GetStudioId() As String
        Return "f9c3330c-5b9a-46fc-b4d3-866c48edbe02"
    End Function
    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.PDI_Connection_Started"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMSupport.SMMessageType.User_Message
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)

    End Sub
    Public Overridable Function Copy(POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Copy = False
        If POrigin Is Nothing Then Return False
        ' There are no fields to compare, so Copy returns False for any origin of this class, and
        ' CType still throws for any other type.
        With CType(POrigin, PDI_Connection_Started)
        End With
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        ' This appends "()" when ShowContainment is set and nothing at all otherwise.
        If ShowContainment Then
            Txt += "("
        End If
        If ShowContainment Then
            Txt += ")"
        End If
    End Sub
End Class

End Namespace
