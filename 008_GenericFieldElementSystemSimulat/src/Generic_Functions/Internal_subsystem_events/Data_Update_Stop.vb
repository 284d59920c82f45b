' A serializable signal message with no payload, identified by Id 31, a fixed studio string and a
' qualified name. Copy and ToText carry no data.
Namespace Generic_Functions.Internal_subsystem_events
<Serializable>
Friend Class Data_Update_Stop
Inherits SMSupport.SMEventMessage
  Implements SySimFWK.ICopyable
  Implements SySimFWK.ITextable

  ''' <summary>
  ''' Passes Nothing as the sender together with Id.
  ''' </summary>
  Public Sub New()
    MyBase.New(Id, Nothing)

  End Sub

  Public Sub New(ByVal Sndr As Object)
    MyBase.New(Id, Sndr)

  End Sub

  'Return GUID identifying this message
  Public Overrides Function GetStudioId() As String
    Return "76761c6f-e7a3-49a0-9f26-bd3163f578f7"
  End Function

  Public Overrides Function GetMessageName() As String
    Return "Internal subsystem events.Data_Update_Stop"
  End Function

  Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
    Return SMSupport.SMMessageType.Signal
  End Function

  ''' <summary>
  ''' Returns False, and a non-Nothing origin of another type makes CType throw before the method
  ''' returns.
  ''' </summary>
  Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
    Dim Res As Boolean : Res = False
    If Not (POrigin Is Nothing) Then
      Dim VOrigin As Data_Update_Stop
      VOrigin = CType(POrigin, Data_Update_Stop)
    End If
    Return Res
  End Function


  ''' <summary>
  ''' For example, Txt "X" with ShowContainment True gives "X()".
  ''' </summary>
  Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
    If ShowContainment Then Txt = (Txt + ("("))

    If ShowContainment Then Txt = (Txt + (")"))
  End Sub

  Public Const Id As Integer = 31

End Class
End Namespace
