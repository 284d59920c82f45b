' A serializable signal message with no payload, identified by Id 26, a fixed studio string and
' the name Internal subsystem events.Cd_Initialisation_Request.
Namespace Generic_Functions.Internal_subsystem_events
<Serializable>
Friend Class Cd_Initialisation_Request
Inherits SMSupport.SMEventMessage
  Implements SySimFWK.ICopyable
  Implements SySimFWK.ITextable

  Public Sub New()
    MyBase.New(Id, Nothing)

  End Sub

  ''' <summary>
  ''' Passes the sender on to the base constructor, where the parameterless form passes Nothing.
  ''' </summary>
  Public Sub New(ByVal Sndr As Object)
    MyBase.New(Id, Sndr)

  End Sub

  'Return GUID identifying this message
  Public Overrides Function GetStudioId() As String
    Return "ba56b09f-438d-4fc1-ad6d-db3c482e50e6"
  End Function

  Public Overrides Function GetMessageName() As String
    Return "Internal subsystem events.Cd_Initialisation_Request"
  End Function

  Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
    Return SMSupport.SMMessageType.Signal
  End Function

  ''' <summary>
  ''' Res never becomes True here, so callers always see False, even when the origin is a matching
  ''' instance.
  ''' </summary>
  Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
    Dim Res As Boolean : Res = False
    If Not (POrigin Is Nothing) Then
      Dim VOrigin As Cd_Initialisation_Request
      VOrigin = CType(POrigin, Cd_Initialisation_Request)
    End If
    Return Res
  End Function


  ''' <summary>
  ''' Adds nothing but the optional "()" pair.
  ''' </summary>
  Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
    If ShowContainment Then Txt = (Txt + ("("))

    If ShowContainment Then Txt = (Txt + (")"))
  End Sub

  Public Const Id As Integer = 26

End Class
End Namespace
