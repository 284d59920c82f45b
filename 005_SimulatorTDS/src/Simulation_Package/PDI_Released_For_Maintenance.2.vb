' Defines an internal event message that carries no data, passed to the SMEventMessage base with
' the fixed number 12. Copy and ToText meet the framework interfaces without handling any fields.
Imports SMSupport
Imports SySimFWK
Imports SySimFWK.CoreUtils

Namespace Simulation_Package
  <Serializable()> _
  Friend Class PDI_Released_For_Maintenance
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    ''' <summary>
    ''' This must stay equal to the literal 12 passed to MyBase.New, since neither constructor reads
    ''' this constant.
    ''' </summary>
    Public Const Id As Integer = 12
    Public Overrides Function GetStudioId() As String
      Return "3f7ce166-2108-410d-8016-aa06ec1f935e"
    End Function
    Public Overrides Function GetMessageName() As String
      Return "Simulation_Package.PDI_Released_For_Maintenance"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.Internal
    End Function
    Public Sub New()
      MyBase.New(12, Nothing)
    End Sub
    Public Sub New(ByVal Sndr As Object)
      MyBase.New(12, Sndr)
    End Sub
    ''' <summary>
    ''' An origin of the wrong type makes DirectCast throw; with no fields, every other call returns
    ''' False.
    ''' </summary>
    Public Overloads Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As PDI_Released_For_Maintenance = DirectCast(POrigin, PDI_Released_For_Maintenance)
      End If
      Return varResult
    End Function

    ''' <summary>
    ''' Produces "()" only when ShowContainment is True.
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
