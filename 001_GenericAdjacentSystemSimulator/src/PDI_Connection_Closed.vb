' Payload-free event message with Id 7, recognised only by its Id and message name; Copy and
' ToText have no fields to handle.
Imports SMSupport

' ORIGINAL STUDIO ID: 7975140f-f420-445d-b3c4-e0d96a9bc2ad
'''<summary>
'''MESSAGE: PDI Connection Closed
'''</summary>
<Serializable>
Friend Class PDI_Connection_Closed
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable

    Public Const Id As Integer = 7

    Public Overrides Function GetStudioId() As String
        Return "7975140f-f420-445d-b3c4-e0d96a9bc2ad"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Generic Adjacent System Simulator.PDI_Connection_Closed"
    End Function

    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.EventMessage
    End Function

    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    ''' <summary>
    ''' Differs from the parameterless constructor only in the sender passed on.
    ''' </summary>
    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Always returns False, since no field exists to copy.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            Dim Casted As PDI_Connection_Closed = POrigin
        End If
    End Function

    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        ' Appends "()" when ShowContainment is True and leaves Txt as it was otherwise.
        If ShowContainment Then Txt = Txt + "("
        If ShowContainment Then Txt = Txt + ")"
    End Sub

End Class
