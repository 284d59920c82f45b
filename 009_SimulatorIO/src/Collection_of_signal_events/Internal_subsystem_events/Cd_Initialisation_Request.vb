' Declares a command event with no data fields, tagged with Id 71 through either constructor, one
' with a sender and one with Nothing. The framework interfaces are implemented, but Copy has
' nothing to transfer and ToText writes at most a pair of brackets.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class Cd_Initialisation_Request
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public Const Id As Integer = 71

	Public Overrides Function GetStudioId() As String
		Return "ba56b09f-438d-4fc1-ad6d-db3c482e50e6"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Cd_Initialisation_Request"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Command
	End Function

	Public Sub New()
		MyBase.New(Cd_Initialisation_Request.Id, Nothing)
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Cd_Initialisation_Request.Id, Sndr)
	End Sub

	''' <summary>
	''' Always returns False, because there is no field to change. A non-Nothing origin of another
	''' type still makes CType throw InvalidCastException.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As Cd_Initialisation_Request = CType(POrigin, Cd_Initialisation_Request)
		End If
        Return Result
    End Function

	''' <summary>
	''' Adds "()" to Txt when ShowContainment is True and otherwise leaves Txt as it was.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
