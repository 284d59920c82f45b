' Defines a serializable request message without payload, using message Id 47. Both constructors
' hand that Id to the SMEventMessage base.
Imports SMSupport
Imports SySimFWK

Namespace Simulation_Package
<Serializable()>
Friend Class Request_UFL
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 47
    ''' <summary>
    ''' Leaves the sender as Nothing. The overload below supplies one.
    ''' </summary>
    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub
    Public Overrides Function GetStudioId() As String
        'IMPORTANT
        'THIS STRING MUST BE OVERRIDDEN FOR EVERY CLASS   
        Return "f416e4f1-dbf6-4e18-8127-b4d631cb7bf6"
    End Function
    Public Overrides Function GetMessageName() As String
        'IMPORTANT
        'CAREFULLY WRITE THIS STRING 
        'NEVER COPY FROM OTHER OVERRIDDEN CLASS
        Return "Simulation_Package.Request_UFL"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.REQUEST
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' Always returns False because the message holds no state. An origin of another type still
    ''' throws InvalidCastException at the DirectCast.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim BaseCopied As Boolean
        Dim Origin As Request_UFL

        BaseCopied = False
        If POrigin Is Nothing Then Return BaseCopied
        Origin = DirectCast(POrigin, Request_UFL)

        Return BaseCopied
    End Function

    ''' <summary>
    ''' Appends "()" when ShowContainment is True. With False, Txt is left exactly as it was passed
    ''' in.
    ''' </summary>
    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText

        If ShowContainment Then
            Txt = Txt & "("
        End If

        If ShowContainment Then
            Txt = Txt & ")"
        End If

    End Sub
End Class
End Namespace
