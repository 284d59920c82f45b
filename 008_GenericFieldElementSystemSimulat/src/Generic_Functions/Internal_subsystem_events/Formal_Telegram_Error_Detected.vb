' A serializable message with no payload whose kind is Triggered. It is identified by Id 34, a
' fixed studio string and a name spelled with spaces.
Namespace Generic_Functions.Internal_subsystem_events
<Serializable>
Friend Class Formal_Telegram_Error_Detected
Inherits SMSupport.SMEventMessage
  Implements SySimFWK.ICopyable
  Implements SySimFWK.ITextable

  Public Sub New()
    MyBase.New(Id, Nothing)

  End Sub

  Public Sub New(ByVal Sndr As Object)
    MyBase.New(Id, Sndr)

  End Sub

  'Return GUID identifying this message
  Public Overrides Function GetStudioId() As String
    Return "2f6d2e4d-f880-4e85-8f4b-f88a941895cd"
  End Function

  Public Overrides Function GetMessageName() As String
    ' The name has spaces where the class name has underscores.
    Return "Internal subsystem events.Formal Telegram Error Detected"
  End Function

  Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
    ' Triggered, like Content_Telegram_Error and Disconnection_requested, while the other event
    ' classes here return Signal.
    Return SMSupport.SMMessageType.Triggered
  End Function

  ''' <summary>
  ''' The result is False for every origin; a mismatched type still throws in CType.
  ''' </summary>
  Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
    Dim Res As Boolean : Res = False
    If Not (POrigin Is Nothing) Then
      Dim VOrigin As Formal_Telegram_Error_Detected
      VOrigin = CType(POrigin, Formal_Telegram_Error_Detected)
    End If
    Return Res
  End Function


  ''' <summary>
  ''' Wraps nothing in "()" on request.
  ''' </summary>
  Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
    If ShowContainment Then Txt = (Txt + ("("))

    If ShowContainment Then Txt = (Txt + (")"))
  End Sub

  Public Const Id As Integer = 34

End Class
End Namespace
