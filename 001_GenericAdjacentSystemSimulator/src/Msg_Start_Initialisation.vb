' Payload-free event message with Id 4, identified solely by its Id and message name; both
' constructors give the base class that same Id.
Imports SMSupport

' ORIGINAL STUDIO ID: 43d2568f-f9e5-4e3f-b652-23542d4d1205
'''<summary>
'''MESSAGE: Start Initialisation
'''</summary>
<Serializable>
Friend Class Msg_Start_Initialisation
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable, SySimFWK.ITextable

    Public Const Id As Integer = 4

    Public Overrides Function GetStudioId() As String
        Return "43d2568f-f9e5-4e3f-b652-23542d4d1205"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Generic Adjacent System Simulator.Msg_Start_Initialisation"
    End Function

    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.EventMessage
    End Function

    ''' <summary>
    ''' Sender is Nothing for this constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub

    ''' <summary>
    ''' Always returns False, since nothing can differ.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            Dim Casted As Msg_Start_Initialisation = POrigin
        End If
    End Function

    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        ' "()" is appended only when ShowContainment is True; otherwise Txt is unchanged.
        If ShowContainment Then Txt = Txt + "("
        If ShowContainment Then Txt = Txt + ")"
    End Sub

End Class
