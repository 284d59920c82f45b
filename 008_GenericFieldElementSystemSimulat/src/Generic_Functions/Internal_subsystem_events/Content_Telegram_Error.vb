' A serializable message with no payload that reports itself to the framework as Triggered rather
' than Signal. It is identified by Id 29, a fixed studio string and a name written with spaces.
Namespace Generic_Functions.Internal_subsystem_events
<Serializable>
Friend Class Content_Telegram_Error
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
    Return "c90aa269-155e-4246-8fea-40ddb54ef496"
  End Function

  Public Overrides Function GetMessageName() As String
    ' The returned name uses spaces where the class name has underscores.
    Return "Internal subsystem events.Content Telegram Error"
  End Function

  Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
    ' One of three event classes here that return Triggered; the others are
    ' Disconnection_requested and Formal_Telegram_Error_Detected.
    Return SMSupport.SMMessageType.Triggered
  End Function

  ''' <summary>
  ''' Always returns False; the cast throws for a mismatched origin, but no state changes.
  ''' </summary>
  Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
    Dim Res As Boolean : Res = False
    If Not (POrigin Is Nothing) Then
      Dim VOrigin As Content_Telegram_Error
      VOrigin = CType(POrigin, Content_Telegram_Error)
    End If
    Return Res
  End Function


  ''' <summary>
  ''' Emits "()" only when ShowContainment is True.
  ''' </summary>
  Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
    If ShowContainment Then Txt = (Txt + ("("))

    If ShowContainment Then Txt = (Txt + (")"))
  End Sub

  Public Const Id As Integer = 29

End Class
End Namespace
