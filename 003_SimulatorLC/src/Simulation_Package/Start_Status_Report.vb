' Defines a signal event message with no payload, built on SMEventMessage with Id 5. The overrides
' give the framework a fixed identifier string, its qualified name and the signal message kind.
' ICopyable and ITextable supply copy and text hooks that have no fields to process.
Option Strict Off
Option Explicit On

Imports SySimFWK
Imports SMSupport

Namespace Simulation_Package
<Serializable()> Friend Class Start_Status_Report
    Inherits SMEventMessage
    Implements ICopyable, ITextable


    ''' <summary>
    ''' Five is passed to the base by each constructor.
    ''' </summary>
    Public Const Id As Integer = 5

    Public Sub New()
        MyBase.New(Id)
    End Sub
    Public Overrides Function GetStudioId() as String
        Return "1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47"
    End Function

    Public Overrides Function GetMessageName() as String
        Return "Simulation_Package.Start_Status_Report"
     End Function

    Public Overrides Function GetMessageKind() as SMMessageType
        Return SMMessageType.SY_MSG_SIG
    End Function

    '/-----------------------------------

    Public Sub New(Sndr as Object)
        ' Sndr is handed to the base along with the same Id.
        MyBase.New(Id, Sndr)
    End Sub

    Public Overridable Function Copy( POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim A As Start_Status_Report
        Copy = False
        if POrigin Is Nothing Then Exit Function
        A = CType(POrigin, Start_Status_Report)
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        ' "X" becomes "X()" when ShowContainment is True; otherwise Txt is unchanged, because the
        ' message writes no fields.
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub

End Class
End Namespace
