' A serializable message with no payload whose kind is Triggered. It is identified by Id 32, a
' fixed studio string and a name that uses spaces.
Namespace Generic_Functions.Internal_subsystem_events
<Serializable>
Friend Class Disconnection_requested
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
    Return "20be1435-e633-4871-9c3e-f0c03ccad159"
  End Function

  Public Overrides Function GetMessageName() As String
    ' This name has spaces in place of the underscore in the class name.
    Return "Internal subsystem events.Disconnection requested"
  End Function

  Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
    ' Triggered, unlike the Signal kind that most event classes here return.
    Return SMSupport.SMMessageType.Triggered
  End Function

  ''' <summary>
  ''' No field exists to copy, so Res stays False for any origin of this class.
  ''' </summary>
  Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
    Dim Res As Boolean : Res = False
    If Not (POrigin Is Nothing) Then
      Dim VOrigin As Disconnection_requested
      VOrigin = CType(POrigin, Disconnection_requested)
    End If
    Return Res
  End Function


  ''' <summary>
  ''' Produces "()" or nothing.
  ''' </summary>
  Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
    If ShowContainment Then Txt = (Txt + ("("))

    If ShowContainment Then Txt = (Txt + (")"))
  End Sub

  Public Const Id As Integer = 32

End Class
End Namespace
