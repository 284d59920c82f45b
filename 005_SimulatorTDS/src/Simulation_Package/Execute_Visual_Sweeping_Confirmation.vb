' Declares an SMSupport event message numbered 7 without fields, returning a fixed identifier
' string, its qualified name and the event kind to the framework; its ICopyable and ITextable
' members have no data to pass along.
Imports SMSupport
Imports SySimFWK

Namespace Simulation_Package
<Serializable()> _
Class Execute_Visual_Sweeping_Confirmation
    Inherits SMSupport.SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable
    ''' <summary>
    ''' Both constructors forward 7 to the base class; this constant has to match them.
    ''' </summary>
    Public Const Id As Integer = 7

    Public Sub New()
        MyBase.New(7, Nothing)
    End Sub

    Public Overrides Function GetStudioId() As String
        Return "251f7306-bf23-419e-bfe1-c726b50e7a4b"
    End Function

    Public Overrides Function GetMessageName() As String
        Return "Simulation_Package.Execute_Visual_Sweeping_Confirmation"
    End Function

    Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
        Return SMMessageType.SM_EventMsg
    End Function

    Public Sub New(ByVal Sndr As Object)
        MyBase.New(7, Sndr)
    End Sub

    ''' <summary>
    ''' The flag is never raised, so the caller always gets False, even when POrigin is Nothing.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

        Dim Modified As Boolean = False

        If POrigin IsNot Nothing Then

            ' DirectCast still verifies the type and throws InvalidCastException on a mismatch.
            Dim Origin As Execute_Visual_Sweeping_Confirmation = DirectCast(POrigin, Execute_Visual_Sweeping_Confirmation)

        End If

        Return Modified

    End Function

    ''' <summary>
    ''' Produces "()" after the existing text when ShowContainment is True, and adds nothing when it
    ''' is False.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt = Txt & "("
        End If


        If ShowContainment Then
            Txt = Txt & ")"
        End If
    End Sub

End Class
End Namespace
