' Defines an internal event message that carries no data. Both constructors give the
' SMEventMessage base the fixed number 4. Copy and ToText meet the framework interfaces but have
' no fields to handle.
Imports SMSupport
Imports SySimFWK
Imports SySimFWK.CoreUtils

Namespace Simulation_Package
  <Serializable()> _
  Friend Class Cd_DRFC
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    ''' <summary>
    ''' This must match the literal 4 passed to MyBase.New, because the constructors do not read
    ''' this constant.
    ''' </summary>
    Public Const Id As Integer = 4
    Public Overrides Function GetStudioId() As String
      Return "15c72a1d-fdab-414e-a1cd-63bc15c7cac3"
    End Function
    Public Overrides Function GetMessageName() As String
      Return "Simulation_Package.Cd_DRFC"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.Internal
    End Function
    Public Sub New()
      MyBase.New(4, Nothing)
    End Sub
    Public Sub New(ByVal Sndr As Object)
      MyBase.New(4, Sndr)
    End Sub
    ''' <summary>
    ''' DirectCast throws InvalidCastException for a non-null origin of another type; otherwise the
    ''' result is always False.
    ''' </summary>
    Public Overloads Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As Cd_DRFC = DirectCast(POrigin, Cd_DRFC)
      End If
      Return varResult
    End Function

    ''' <summary>
    ''' Appends "()" when ShowContainment is True; otherwise Txt is left unchanged.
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
