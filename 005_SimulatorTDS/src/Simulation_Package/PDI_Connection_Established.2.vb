' Defines an internal event message without data, given to the SMEventMessage base under the fixed
' number 14. Its Copy and ToText meet the framework interfaces and carry no fields.
Imports SMSupport
Imports SySimFWK
Imports SySimFWK.CoreUtils

Namespace Simulation_Package
  <Serializable()> _
  Friend Class PDI_Connection_Established
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    ''' <summary>
    ''' The constructors repeat 14 as a literal rather than reading this constant; keep them in
    ''' step.
    ''' </summary>
    Public Const Id As Integer = 14
    Public Overrides Function GetStudioId() As String
      Return "4cbf9fcc-c130-4977-9da7-78ce482af7e0"
    End Function
    Public Overrides Function GetMessageName() As String
      Return "Simulation_Package.PDI_Connection_Established"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.Internal
    End Function
    Public Sub New()
      MyBase.New(14, Nothing)
    End Sub
    Public Sub New(ByVal Sndr As Object)
      MyBase.New(14, Sndr)
    End Sub
    ''' <summary>
    ''' Only DirectCast's type check runs on a non-null origin; there is nothing to copy, so False
    ''' is returned.
    ''' </summary>
    Public Overloads Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As PDI_Connection_Established = DirectCast(POrigin, PDI_Connection_Established)
      End If
      Return varResult
    End Function

    ''' <summary>
    ''' Appends "()" when ShowContainment is True and leaves Txt alone otherwise.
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
