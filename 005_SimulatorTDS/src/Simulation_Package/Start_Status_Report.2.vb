' Defines an internal event message with no data, passed to the SMEventMessage base under the
' fixed number 5. Its Copy and ToText meet the framework interfaces with no fields to handle.
Imports SMSupport
Imports SySimFWK
Imports SySimFWK.CoreUtils

Namespace Simulation_Package
  <Serializable()> _
  Friend Class Start_Status_Report
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    ''' <summary>
    ''' Must equal the literal 5 given to MyBase.New in both constructors, since they do not read
    ''' this constant.
    ''' </summary>
    Public Const Id As Integer = 5
    Public Overrides Function GetStudioId() As String
      Return "1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47"
    End Function
    Public Overrides Function GetMessageName() As String
      Return "Simulation_Package.Start_Status_Report"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.Internal
    End Function
    Public Sub New()
      MyBase.New(5, Nothing)
    End Sub
    Public Sub New(ByVal Sndr As Object)
      MyBase.New(5, Sndr)
    End Sub
    ''' <summary>
    ''' DirectCast throws for an origin of another type; otherwise the method always returns False.
    ''' </summary>
    Public Overloads Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As Start_Status_Report = DirectCast(POrigin, Start_Status_Report)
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
