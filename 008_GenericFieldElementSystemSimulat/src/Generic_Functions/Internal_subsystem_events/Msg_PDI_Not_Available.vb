' A serializable signal message with no payload, identified by Id 39, a fixed studio string and a
' qualified name. Copy reports no change and ToText prints only optional parentheses.
Namespace Generic_Functions.Internal_subsystem_events
<Serializable>
Friend Class Msg_PDI_Not_Available
Inherits SMSupport.SMEventMessage
  Implements SySimFWK.ICopyable
  Implements SySimFWK.ITextable

  Public Sub New()
    MyBase.New(Id, Nothing)

  End Sub

  ''' <summary>
  ''' Passes the sender to the base constructor with Id.
  ''' </summary>
  Public Sub New(ByVal Sndr As Object)
    MyBase.New(Id, Sndr)

  End Sub

  'Return GUID identifying this message
  Public Overrides Function GetStudioId() As String
    Return "e527c1fd-9336-45c6-974e-b341e1937039"
  End Function

  Public Overrides Function GetMessageName() As String
    Return "Internal subsystem events.Msg_PDI_Not_Available"
  End Function

  Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
    Return SMSupport.SMMessageType.Signal
  End Function

  ''' <summary>
  ''' For a Nothing origin or an instance of this class the result is False; other classes make
  ''' CType throw.
  ''' </summary>
  Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
    Dim Res As Boolean : Res = False
    If Not (POrigin Is Nothing) Then
      Dim VOrigin As Msg_PDI_Not_Available
      VOrigin = CType(POrigin, Msg_PDI_Not_Available)
    End If
    Return Res
  End Function


  ''' <summary>
  ''' With Txt "Z" and ShowContainment True the result is "Z()".
  ''' </summary>
  Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
    If ShowContainment Then Txt = (Txt + ("("))

    If ShowContainment Then Txt = (Txt + (")"))
  End Sub

  Public Const Id As Integer = 39

End Class
End Namespace
