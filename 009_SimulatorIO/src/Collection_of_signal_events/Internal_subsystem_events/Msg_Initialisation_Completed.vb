' Declares a command event with Id 82 and no fields. Either constructor passes the Id and a
' sender, or Nothing, to the base. The ICopyable and ITextable members are kept minimal because
' there is no data to handle.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class Msg_Initialisation_Completed
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public Const Id As Integer = 82

	Public Overrides Function GetStudioId() As String
		Return "2bb5640a-ca59-4836-a584-03f6392104c1"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Msg_Initialisation_Completed"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Command
	End Function

	Public Sub New()
		MyBase.New(Msg_Initialisation_Completed.Id, Nothing)
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Msg_Initialisation_Completed.Id, Sndr)
	End Sub

	''' <summary>
	''' Never returns True, because no field exists to differ. A mismatched non-Nothing origin makes
	''' CType throw.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As Msg_Initialisation_Completed = CType(POrigin, Msg_Initialisation_Completed)
		End If
        Return Result
    End Function

	''' <summary>
	''' ShowContainment True adds "()" to Txt; False leaves Txt untouched.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
