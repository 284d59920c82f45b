' Defines a fieldless signal event message whose constructors hand Id 3 to the SMEventMessage
' base. Its overrides report a fixed identifier string, the qualified class name and the signal
' kind. ICopyable and ITextable provide copy and text hooks with no data to handle.
Option Strict Off
Option Explicit On

Imports SySimFWK
Imports SMSupport

Namespace Simulation_Package
<Serializable()> Friend Class NotReady_For_PDI_Connection
    Inherits SMEventMessage
    Implements ICopyable, ITextable


    ''' <summary>
    ''' Number given to the base by both constructors.
    ''' </summary>
    Public Const Id As Integer = 3

    Public Sub New()
        MyBase.New(Id)
    End Sub
    Public Overrides Function GetStudioId() as String
        Return "0b73073d-dcf9-458f-9a7f-c51766c5590c"
    End Function

    Public Overrides Function GetMessageName() as String
        Return "Simulation_Package.NotReady_For_PDI_Connection"
     End Function

    Public Overrides Function GetMessageKind() as SMMessageType
        Return SMMessageType.SY_MSG_SIG
    End Function

    '/-----------------------------------

    Public Sub New(Sndr as Object)
        ' The sender overload differs from the parameterless one only by passing Sndr to the base.
        MyBase.New(Id, Sndr)
    End Sub

    Public Overridable Function Copy( POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim A As NotReady_For_PDI_Connection
        Copy = False
        if POrigin Is Nothing Then Exit Function
        A = CType(POrigin, NotReady_For_PDI_Connection)
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        ' ShowContainment True turns "X" into "X()"; False leaves Txt untouched, as there is
        ' nothing else to write.
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub

End Class
End Namespace
