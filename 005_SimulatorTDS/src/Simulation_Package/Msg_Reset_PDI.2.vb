' Defines an internal event message carrying one ResetReason value, registered with the
' SMEventMessage base under the fixed number 16. Copy transfers that value and reports whether it
' changed. ToText prints it.
Imports SMSupport
Imports SySimFWK
Imports SySimFWK.CoreUtils

Namespace Simulation_Package
  <Serializable()> _
  Friend Class Msg_Reset_PDI
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable
    ''' <summary>
    ''' Set by the first constructor or by Copy; the Sndr constructor leaves it at its type's
    ''' default.
    ''' </summary>
    Public ReportedResetReason As ResetReason

    ''' <summary>
    ''' This must match the literal 16 passed to MyBase.New in both constructors.
    ''' </summary>
    Public Const Id As Integer = 16
    Public Overrides Function GetStudioId() As String
      Return "59f44418-b2ea-4434-a5dc-da0f853a262b"
    End Function
    Public Overrides Function GetMessageName() As String
      Return "Simulation_Package.Msg_Reset_PDI"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.Internal
    End Function
    Public Sub New(ByVal ReportedResetReason As ResetReason)
      MyBase.New(16, Nothing)
      Me.ReportedResetReason = ReportedResetReason
    End Sub
    Public Sub New(ByVal Sndr As Object)
      MyBase.New(16, Sndr)
    End Sub
    ''' <summary>
    ''' Returns True only when the origin held a different reason, which is then copied in; an equal
    ''' reason or a null origin returns False.
    ''' </summary>
    Public Overloads Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As Msg_Reset_PDI = DirectCast(POrigin, Msg_Reset_PDI)
        If Me.ReportedResetReason <> varOther.ReportedResetReason Then
          Me.ReportedResetReason = varOther.ReportedResetReason
          varResult = True
        End If
      End If
      Return varResult
    End Function

    ''' <summary>
    ''' For example, empty Txt with ShowContainment True gives "(" plus the reason plus ")"; Txt "X"
    ''' with ShowContainment False gives "X," plus the reason, because a comma is added only after
    ''' text not ending in "(".
    ''' </summary>
    Public Overloads Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
      If ShowContainment = True Then
        Txt = Txt & "("c
      End If
      If Txt <> "" Then
        If Txt.EndsWith("(") = False Then Txt = Txt & ","c
      End If
      SySimFWK.ODataUtils.ToText(Me.ReportedResetReason, Txt, False)
      If ShowContainment = True Then
        Txt = Txt & ")"c
      End If
    End Sub
  End Class
End Namespace
