' Defines a serializable request message with no payload, identified by message Id 40, which both
' constructors pass to the SMEventMessage base. Its studio id, name and kind are its only
' distinguishing data.
Imports SMSupport
Imports SySimFWK

Namespace Simulation_Package
<Serializable()>
Friend Class Cd_Update_Filling_Level
    Inherits SMEventMessage
    Implements ICopyable
    Implements ITextable

    Public Const Id As Integer = 40
    ''' <summary>
    ''' Uses a Nothing sender. The overload below takes the sender instead.
    ''' </summary>
    Public Sub New()
        MyBase.New(Id, Nothing)
    End Sub
    Public Overrides Function GetStudioId() As String
        'IMPORTANT
        'THIS STRING MUST BE OVERRIDDEN FOR EVERY CLASS   
        Return "d24dbc0f-b2ad-4141-9b1e-49e6a90aea78"
    End Function
    Public Overrides Function GetMessageName() As String
        'IMPORTANT
        'CAREFULLY WRITE THIS STRING 
        'NEVER COPY FROM OTHER OVERRIDDEN CLASS
        Return "Simulation_Package.Cd_Update_Filling_Level"
    End Function
    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.REQUEST
    End Function
    Public Sub New(Sndr As Object)
        MyBase.New(Id, Sndr)
    End Sub
    ''' <summary>
    ''' Has no field to transfer, so it always returns False. The cast still throws
    ''' InvalidCastException when the origin is of another type.
    ''' </summary>
    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim BaseCopied As Boolean
        Dim Origin As Cd_Update_Filling_Level

        BaseCopied = False
        If POrigin Is Nothing Then Return BaseCopied
        Origin = DirectCast(POrigin, Cd_Update_Filling_Level)

        Return BaseCopied
    End Function

    ''' <summary>
    ''' Appends "()" when ShowContainment is True and otherwise leaves Txt unchanged, since nothing
    ''' is rendered between the brackets.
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
