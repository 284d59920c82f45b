' Defines an internal event message carrying one ReasonForFailure value, registered with the
' SMEventMessage base under the fixed number 9. Copy transfers the value and reports a change.
' ToText appends it to a comma-separated text.
Imports SMSupport
Imports SySimFWK
Imports SySimFWK.CoreUtils

Namespace Simulation_Package
  <Serializable()> _
  Friend Class Msg_TVPS_FC_P_A_failed
    Inherits SMEventMessage
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable
    ''' <summary>
    ''' Filled by the first constructor or by Copy; when built through the Sndr constructor it keeps
    ''' its type's default value.
    ''' </summary>
    Public ReportedReasonForFailure As ReasonForFailure

    ''' <summary>
    ''' Both constructors pass the literal 9 rather than reading this constant.
    ''' </summary>
    Public Const Id As Integer = 9
    Public Overrides Function GetStudioId() As String
      Return "3c6194b6-5c51-4f34-8e65-6455b0b27b8d"
    End Function
    Public Overrides Function GetMessageName() As String
      Return "Simulation_Package.Msg_TVPS_FC_P_A_failed"
    End Function
    Public Overrides Function GetMessageKind() As SMMessageType
      Return SMMessageType.Internal
    End Function
    Public Sub New(ByVal ReportedReasonForFailure As ReasonForFailure)
      MyBase.New(9, Nothing)
      Me.ReportedReasonForFailure = ReportedReasonForFailure
    End Sub
    Public Sub New(ByVal Sndr As Object)
      MyBase.New(9, Sndr)
    End Sub
    ''' <summary>
    ''' Assigns and returns True only when the origin's reason differs from this one; a matching
    ''' reason or a null origin gives False.
    ''' </summary>
    Public Overloads Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
      Dim varResult As Boolean = False
      If POrigin Is Nothing = False Then
        Dim varOther As Msg_TVPS_FC_P_A_failed = DirectCast(POrigin, Msg_TVPS_FC_P_A_failed)
        If Me.ReportedReasonForFailure <> varOther.ReportedReasonForFailure Then
          Me.ReportedReasonForFailure = varOther.ReportedReasonForFailure
          varResult = True
        End If
      End If
      Return varResult
    End Function

    ''' <summary>
    ''' The comma check keeps separators correct: empty Txt with ShowContainment True becomes "("
    ''' plus the reason plus ")", while "A" with ShowContainment False becomes "A," plus the reason.
    ''' </summary>
    Public Overloads Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
      If ShowContainment = True Then
        Txt = Txt & "("c
      End If
      If Txt <> "" Then
        If Txt.EndsWith("(") = False Then Txt = Txt & ","c
      End If
      SySimFWK.ODataUtils.ToText(Me.ReportedReasonForFailure, Txt, False)
      If ShowContainment = True Then
        Txt = Txt & ")"c
      End If
    End Sub
  End Class
End Namespace
