' Defines an internal event message without data, given to the SMEventMessage base with the fixed
' number 0. Copy and ToText meet the framework interfaces without any fields.
Imports SMSupport
Imports SySimFWK
Imports SySimFWK.CoreUtils

Namespace Simulation_Package
  <Serializable()> _
  Friend Class MDM_Triggered_Reset
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    ''' <summary>
    ''' Must match the literal 0 in both constructors, because they pass the number directly instead
    ''' of reading this constant.
    ''' </summary>
    Public Const Id As Integer = 0
    Public Overrides Function GetStudioId() As String
      Return "00d06ee8-baf4-4b23-9d5a-05d4708efcf0"
    End Function
    Public Overrides Function GetMessageName() As String
      Return "Simulation_Package.MDM_Triggered_Reset"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.Internal
    End Function
    Public Sub New()
      MyBase.New(0, Nothing)
    End Sub
    Public Sub New(ByVal Sndr As Object)
      MyBase.New(0, Sndr)
    End Sub
    ''' <summary>
    ''' With no fields to copy, a correctly typed or null origin returns False; any other type
    ''' throws at DirectCast.
    ''' </summary>
    Public Overloads Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As MDM_Triggered_Reset = DirectCast(POrigin, MDM_Triggered_Reset)
      End If
      Return varResult
    End Function

    ''' <summary>
    ''' Appends "()" for ShowContainment True and nothing otherwise.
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
