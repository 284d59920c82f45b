' A serializable signal message with no payload, identified by Id 28, a fixed studio string and a
' qualified name. Copy changes nothing, and ToText adds at most a pair of parentheses.
Namespace Generic_Functions.Internal_subsystem_events
<Serializable>
Friend Class Cd_Release_PDI_for_Maintenance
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
    Return "7e00eff7-aecc-46c7-8578-8436a6d6dbdb"
  End Function

  Public Overrides Function GetMessageName() As String
    Return "Internal subsystem events.Cd_Release_PDI_for_Maintenance"
  End Function

  Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
    Return SMSupport.SMMessageType.Signal
  End Function

  ''' <summary>
  ''' Returns False for every input, while the cast still throws for an origin of another class.
  ''' </summary>
  Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
    Dim Res As Boolean : Res = False
    If Not (POrigin Is Nothing) Then
      Dim VOrigin As Cd_Release_PDI_for_Maintenance
      VOrigin = CType(POrigin, Cd_Release_PDI_for_Maintenance)
    End If
    Return Res
  End Function


  ''' <summary>
  ''' With Txt "A" and ShowContainment True the result is "A()"; without ShowContainment, Txt is
  ''' unchanged.
  ''' </summary>
  Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
    If ShowContainment Then Txt = (Txt + ("("))

    If ShowContainment Then Txt = (Txt + (")"))
  End Sub

  ''' <summary>
  ''' Distinct from the Ids of the other event classes here.
  ''' </summary>
  Public Const Id As Integer = 28

End Class
End Namespace
