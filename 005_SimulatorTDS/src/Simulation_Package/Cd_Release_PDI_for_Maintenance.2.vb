' Defines an internal event message that carries no data. Both constructors give the
' SMEventMessage base the fixed number 11. Copy and ToText meet the framework interfaces without
' any fields to handle.
Imports SMSupport
Imports SySimFWK
Imports SySimFWK.CoreUtils

Namespace Simulation_Package
  <Serializable()> _
  Friend Class Cd_Release_PDI_for_Maintenance
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    ''' <summary>
    ''' Kept equal to the literal 11 in both constructors by hand, because neither constructor reads
    ''' this constant.
    ''' </summary>
    Public Const Id As Integer = 11
    Public Overrides Function GetStudioId() As String
      Return "3e43cdab-a35d-4ef9-b090-a453a6873278"
    End Function
    Public Overrides Function GetMessageName() As String
      Return "Simulation_Package.Cd_Release_PDI_for_Maintenance"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.Internal
    End Function
    Public Sub New()
      MyBase.New(11, Nothing)
    End Sub
    Public Sub New(ByVal Sndr As Object)
      MyBase.New(11, Sndr)
    End Sub
    ''' <summary>
    ''' The cast rejects an origin of another type with InvalidCastException; since nothing is
    ''' copied, the result is False for every input.
    ''' </summary>
    Public Overloads Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As Cd_Release_PDI_for_Maintenance = DirectCast(POrigin, Cd_Release_PDI_for_Maintenance)
      End If
      Return varResult
    End Function

    ''' <summary>
    ''' Writes "()" only when ShowContainment is True.
    ''' </summary>
    Public Overloads Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
      If ShowContainment = True Then
        Txt = Txt & "("c
      End If
      If ShowContainment = True Then
        Txt = Txt & ")"c
      End If
    End Sub
  End Class
End Namespace
