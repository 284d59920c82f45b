' Payload-free event message with Id 13; only its Id and message name set it apart, and Copy and
' ToText have no fields to work on.
Imports SMSupport

' ORIGINAL STUDIO ID: c465a7a2-8d11-4059-956f-5c6cde24c0e6
'''<summary>
'''MESSAGE: Status Report Completed
'''</summary>
<Serializable>
Friend Class Msg_Status_Report_Completed
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable

    Public Const Id As Integer = 13

    Public Overrides Function GetStudioId() As String
        Return "c465a7a2-8d11-4059-956f-5c6cde24c0e6"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Generic Adjacent System Simulator.Msg_Status_Report_Completed"
    End Function

    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.EventMessage
    End Function

    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    ''' <summary>
    ''' Same Id as the parameterless constructor, with the given sender passed on.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Always returns False, as there is nothing to compare.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            Dim Casted As Msg_Status_Report_Completed = POrigin
        End If
    End Function

    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        ' With ShowContainment True "Rep" becomes "Rep()"; with False nothing is added.
        If ShowContainment Then Txt = Txt + "("
        If ShowContainment Then Txt = Txt + ")"
    End Sub

End Class
