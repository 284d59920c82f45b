' Defines an internal event message with no fields, passed to the SMEventMessage base under the
' fixed number 1. Its Copy and ToText meet the framework interfaces and carry nothing.
Imports SMSupport
Imports SySimFWK
Imports SySimFWK.CoreUtils

Namespace Simulation_Package
  <Serializable()> _
  Friend Class Execute_Cancel
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    ''' <summary>
    ''' The constructors repeat the literal 1 rather than reading this constant; keep the values
    ''' identical.
    ''' </summary>
    Public Const Id As Integer = 1
    Public Overrides Function GetStudioId() As String
      Return "045b3b5f-d4ac-4f78-8b41-4e8829d96a69"
    End Function
    Public Overrides Function GetMessageName() As String
      Return "Simulation_Package.Execute_Cancel"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.Internal
    End Function
    Public Sub New()
      MyBase.New(1, Nothing)
    End Sub
    Public Sub New(ByVal Sndr As Object)
      MyBase.New(1, Sndr)
    End Sub
    ''' <summary>
    ''' DirectCast throws for an origin of the wrong type; with no fields to copy, the return value
    ''' is False.
    ''' </summary>
    Public Overloads Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As Execute_Cancel = DirectCast(POrigin, Execute_Cancel)
      End If
      Return varResult
    End Function

    ''' <summary>
    ''' Appends "()" when ShowContainment is True and nothing otherwise.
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
