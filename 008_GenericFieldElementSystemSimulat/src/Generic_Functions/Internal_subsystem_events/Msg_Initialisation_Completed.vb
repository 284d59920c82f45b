' A serializable signal message with no payload, identified by Id 37, a fixed studio string and a
' qualified name. Copy never changes it and ToText adds at most parentheses.
Namespace Generic_Functions.Internal_subsystem_events
<Serializable>
Friend Class Msg_Initialisation_Completed
Inherits SMSupport.SMEventMessage
  Implements SySimFWK.ICopyable
  Implements SySimFWK.ITextable

  Public Sub New()
    MyBase.New(Id, Nothing)

  End Sub

  ''' <summary>
  ''' Gives the base constructor the sender and Id.
  ''' </summary>
  Public Sub New(ByVal Sndr As Object)
    MyBase.New(Id, Sndr)

  End Sub

  'Return GUID identifying this message
  Public Overrides Function GetStudioId() As String
    Return "2bb5640a-ca59-4836-a584-03f6392104c1"
  End Function

  Public Overrides Function GetMessageName() As String
    Return "Internal subsystem events.Msg_Initialisation_Completed"
  End Function

  Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
    Return SMSupport.SMMessageType.Signal
  End Function

  ''' <summary>
  ''' Res stays False on every path; CType throws for an origin of another class.
  ''' </summary>
  Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
    Dim Res As Boolean : Res = False
    If Not (POrigin Is Nothing) Then
      Dim VOrigin As Msg_Initialisation_Completed
      VOrigin = CType(POrigin, Msg_Initialisation_Completed)
    End If
    Return Res
  End Function


  ''' <summary>
  ''' Txt "" with ShowContainment True becomes "()"; with it False, Txt stays "".
  ''' </summary>
  Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
    If ShowContainment Then Txt = (Txt + ("("))

    If ShowContainment Then Txt = (Txt + (")"))
  End Sub

  Public Const Id As Integer = 37

End Class
End Namespace
