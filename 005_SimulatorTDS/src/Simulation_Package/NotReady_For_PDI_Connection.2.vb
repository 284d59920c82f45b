' Defines an internal event message with no payload, handed to the SMEventMessage base with the
' fixed number 3. Copy and ToText meet the framework interfaces with no fields to process.
Imports SMSupport
Imports SySimFWK
Imports SySimFWK.CoreUtils

Namespace Simulation_Package
  <Serializable()> _
  Friend Class NotReady_For_PDI_Connection
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    ''' <summary>
    ''' Must equal the literal 3 used by both constructors, which do not read this constant.
    ''' </summary>
    Public Const Id As Integer = 3
    Public Overrides Function GetStudioId() As String
      Return "0b73073d-dcf9-458f-9a7f-c51766c5590c"
    End Function
    Public Overrides Function GetMessageName() As String
      Return "Simulation_Package.NotReady_For_PDI_Connection"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.Internal
    End Function
    Public Sub New()
      MyBase.New(3, Nothing)
    End Sub
    Public Sub New(ByVal Sndr As Object)
      MyBase.New(3, Sndr)
    End Sub
    ''' <summary>
    ''' A non-null origin of another type throws at DirectCast; in all other cases the result is
    ''' False.
    ''' </summary>
    Public Overloads Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As NotReady_For_PDI_Connection = DirectCast(POrigin, NotReady_For_PDI_Connection)
      End If
      Return varResult
    End Function

    ''' <summary>
    ''' The only output is "()", written when ShowContainment is True.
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
