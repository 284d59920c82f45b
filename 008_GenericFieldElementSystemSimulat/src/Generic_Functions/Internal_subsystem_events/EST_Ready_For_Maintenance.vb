' A serializable signal message with no payload, identified by Id 33, a fixed studio string and a
' qualified name. Copy never reports a change and ToText prints only optional parentheses.
Namespace Generic_Functions.Internal_subsystem_events
<Serializable>
Friend Class EST_Ready_For_Maintenance
Inherits SMSupport.SMEventMessage
  Implements SySimFWK.ICopyable
  Implements SySimFWK.ITextable

  Public Sub New()
    MyBase.New(Id, Nothing)

  End Sub

  ''' <summary>
  ''' Hands the sender to the base constructor with Id.
  ''' </summary>
  Public Sub New(ByVal Sndr As Object)
    MyBase.New(Id, Sndr)

  End Sub

  'Return GUID identifying this message
  Public Overrides Function GetStudioId() As String
    Return "a5077d3a-c33b-4edc-9a47-6dba0a628c1d"
  End Function

  Public Overrides Function GetMessageName() As String
    Return "Internal subsystem events.EST_Ready_For_Maintenance"
  End Function

  Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
    Return SMSupport.SMMessageType.Signal
  End Function

  ''' <summary>
  ''' Always False; only the cast can fail, and only for an origin of another class.
  ''' </summary>
  Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
    Dim Res As Boolean : Res = False
    If Not (POrigin Is Nothing) Then
      Dim VOrigin As EST_Ready_For_Maintenance
      VOrigin = CType(POrigin, EST_Ready_For_Maintenance)
    End If
    Return Res
  End Function


  ''' <summary>
  ''' Txt keeps its contents and gains "()" only when ShowContainment is True.
  ''' </summary>
  Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
    If ShowContainment Then Txt = (Txt + ("("))

    If ShowContainment Then Txt = (Txt + (")"))
  End Sub

  Public Const Id As Integer = 33

End Class
End Namespace
