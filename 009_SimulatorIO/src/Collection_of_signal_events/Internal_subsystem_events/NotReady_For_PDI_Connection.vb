' Declares a command event with Id 91 and no fields. Both constructors forward the Id to the base,
' one with a sender and one with Nothing. Copy and ToText exist only for the interface contracts,
' as there is no data to handle.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class NotReady_For_PDI_Connection
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public Const Id As Integer = 91

	Public Overrides Function GetStudioId() As String
		Return "d311257e-4b59-44c9-ab48-6b3d9e0f87ea"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.NotReady_For_PDI_Connection"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Command
	End Function

	Public Sub New()
		MyBase.New(NotReady_For_PDI_Connection.Id, Nothing)
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(NotReady_For_PDI_Connection.Id, Sndr)
	End Sub

	''' <summary>
	''' Always returns False, having nothing to copy. A non-Nothing origin of another type makes
	''' CType throw.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As NotReady_For_PDI_Connection = CType(POrigin, NotReady_For_PDI_Connection)
		End If
        Return Result
    End Function

	''' <summary>
	''' Appends "()" to Txt if ShowContainment is True; otherwise Txt is not touched.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
