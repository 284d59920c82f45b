' A serializable signal message with no payload, identified by Id 35, a fixed studio string and a
' qualified name. Copy reports no change and ToText prints optional parentheses only.
Namespace Generic_Functions.Internal_subsystem_events
<Serializable>
Friend Class MDM_Commanded_Maintenance
Inherits SMSupport.SMEventMessage
  Implements SySimFWK.ICopyable
  Implements SySimFWK.ITextable

  Public Sub New()
    MyBase.New(Id, Nothing)

  End Sub

  ''' <summary>
  ''' The sender is passed to the base constructor alongside Id.
  ''' </summary>
  Public Sub New(ByVal Sndr As Object)
    MyBase.New(Id, Sndr)

  End Sub

  'Return GUID identifying this message
  Public Overrides Function GetStudioId() As String
    Return "b39ed89f-6e22-453c-af7f-99c05a8e0f3d"
  End Function

  Public Overrides Function GetMessageName() As String
    Return "Internal subsystem events.MDM_Commanded_Maintenance"
  End Function

  Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
    Return SMSupport.SMMessageType.Signal
  End Function

  ''' <summary>
  ''' Returns False for Nothing and for any instance of this class; other classes make CType throw.
  ''' </summary>
  Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
    Dim Res As Boolean : Res = False
    If Not (POrigin Is Nothing) Then
      Dim VOrigin As MDM_Commanded_Maintenance
      VOrigin = CType(POrigin, MDM_Commanded_Maintenance)
    End If
    Return Res
  End Function


  ''' <summary>
  ''' ShowContainment True turns Txt "A" into "A()".
  ''' </summary>
  Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
    If ShowContainment Then Txt = (Txt + ("("))

    If ShowContainment Then Txt = (Txt + (")"))
  End Sub

  Public Const Id As Integer = 35

End Class
End Namespace
