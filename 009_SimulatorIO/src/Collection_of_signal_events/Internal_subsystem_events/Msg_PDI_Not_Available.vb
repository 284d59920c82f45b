' Declares a command event with Id 84 and no data fields; its constructors pass that Id, plus a
' sender or Nothing, to the base. Copy and ToText meet the interface contracts with nothing to
' transfer.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class Msg_PDI_Not_Available
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public Const Id As Integer = 84

	Public Overrides Function GetStudioId() As String
		Return "e527c1fd-9336-45c6-974e-b341e1937039"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Msg_PDI_Not_Available"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Command
	End Function

	Public Sub New()
		MyBase.New(Msg_PDI_Not_Available.Id, Nothing)
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Msg_PDI_Not_Available.Id, Sndr)
	End Sub

	''' <summary>
	''' Result is False whatever the origin, and a non-Nothing origin of another type makes CType
	''' throw.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As Msg_PDI_Not_Available = CType(POrigin, Msg_PDI_Not_Available)
		End If
        Return Result
    End Function

	''' <summary>
	''' Appends "()" if ShowContainment is True; otherwise Txt is returned as given.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
