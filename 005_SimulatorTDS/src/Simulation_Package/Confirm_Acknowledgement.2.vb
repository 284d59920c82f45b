' Defines an internal event message with no payload, registered with the SMEventMessage base under
' the fixed number 10. Its Copy and ToText meet the framework interfaces without handling any
' fields.
Imports SMSupport
Imports SySimFWK
Imports SySimFWK.CoreUtils

Namespace Simulation_Package
  <Serializable()> _
  Friend Class Confirm_Acknowledgement
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    ''' <summary>
    ''' Both constructors pass the literal 10 instead of this constant, so the two must be changed
    ''' together.
    ''' </summary>
    Public Const Id As Integer = 10
    Public Overrides Function GetStudioId() As String
      Return "3cca6017-6dc6-4146-8698-fb63f7155403"
    End Function
    Public Overrides Function GetMessageName() As String
      Return "Simulation_Package.Confirm_Acknowledgement"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.Internal
    End Function
    Public Sub New()
      MyBase.New(10, Nothing)
    End Sub
    Public Sub New(ByVal Sndr As Object)
      MyBase.New(10, Sndr)
    End Sub
    ''' <summary>
    ''' A non-null origin is only type-checked by DirectCast; there are no fields to transfer, so
    ''' False is returned.
    ''' </summary>
    Public Overloads Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As Confirm_Acknowledgement = DirectCast(POrigin, Confirm_Acknowledgement)
      End If
      Return varResult
    End Function

    ''' <summary>
    ''' Adds "()" if ShowContainment is True; otherwise nothing is added.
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
