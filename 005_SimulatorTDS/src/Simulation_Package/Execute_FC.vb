' Defines a serializable request message with message Id 54 and no fields. Its constructors pass
' the Id to the SMEventMessage base.
Imports SMSupport
Imports SySimFWK

Namespace Simulation_Package
<Serializable()>
Friend Class Execute_FC
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 54
    ''' <summary>
    ''' Sender is Nothing here. Use the Sndr overload to record one.
    ''' </summary>
    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub
    Public Overrides Function GetStudioId() As String
        'IMPORTANT
        'THIS STRING MUST BE OVERRIDDEN FOR EVERY CLASS   
        Return "ffe5b51d-ee4b-4bd8-b0b9-a1569d87561c"
    End Function
    Public Overrides Function GetMessageName() As String
        'IMPORTANT
        'CAREFULLY WRITE THIS STRING 
        'NEVER COPY FROM OTHER OVERRIDDEN CLASS
        Return "Simulation_Package.Execute_FC"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.REQUEST
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' Nothing is transferred, so the result is always False. An origin of another type still fails
    ''' the DirectCast with InvalidCastException.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim BaseCopied As Boolean
        Dim Origin As Execute_FC

        BaseCopied = False
        If POrigin Is Nothing Then Return BaseCopied
        Origin = DirectCast(POrigin, Execute_FC)

        Return BaseCopied
    End Function

    ''' <summary>
    ''' For Txt = "a" with ShowContainment True the result is "a()". With False, Txt is returned
    ''' unchanged.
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
