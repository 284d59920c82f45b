' Defines an internal event message without data, tagged for the SMEventMessage base with the
' fixed number 2. Copy and ToText meet the framework interfaces but have no fields to process.
Imports SMSupport
Imports SySimFWK
Imports SySimFWK.CoreUtils

Namespace Simulation_Package
  <Serializable()> _
  Friend Class Data_Update_Finished
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    ''' <summary>
    ''' This must stay equal to the literal 2 given to MyBase.New in both constructors, which do not
    ''' read this constant.
    ''' </summary>
    Public Const Id As Integer = 2
    Public Overrides Function GetStudioId() As String
      Return "0937d145-a58e-4ddd-886d-cb12fe5fd0eb"
    End Function
    Public Overrides Function GetMessageName() As String
      Return "Simulation_Package.Data_Update_Finished"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.Internal
    End Function
    Public Sub New()
      MyBase.New(2, Nothing)
    End Sub
    Public Sub New(ByVal Sndr As Object)
      MyBase.New(2, Sndr)
    End Sub
    ''' <summary>
    ''' The only effect is DirectCast's type check on a non-null origin; the method always reports
    ''' no change.
    ''' </summary>
    Public Overloads Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As Data_Update_Finished = DirectCast(POrigin, Data_Update_Finished)
      End If
      Return varResult
    End Function

    ''' <summary>
    ''' Output is "()" with ShowContainment True and empty otherwise.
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
