' Declares a command event tagged with Id 80 and carrying no fields. The constructors differ only
' in whether a sender or Nothing reaches the base. Copy and ToText fulfil the SySimFWK interfaces
' without handling data.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class MDM_Commanded_Maintenance
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public Const Id As Integer = 80

	Public Overrides Function GetStudioId() As String
		Return "b39ed89f-6e22-453c-af7f-99c05a8e0f3d"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.MDM_Commanded_Maintenance"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Command
	End Function

	Public Sub New()
		MyBase.New(MDM_Commanded_Maintenance.Id, Nothing)
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(MDM_Commanded_Maintenance.Id, Sndr)
	End Sub

	''' <summary>
	''' The result is False for every origin, since nothing can be copied; an origin of the wrong
	''' type makes CType throw.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As MDM_Commanded_Maintenance = CType(POrigin, MDM_Commanded_Maintenance)
		End If
        Return Result
    End Function

	''' <summary>
	''' Appends "()" when ShowContainment is True and otherwise leaves Txt alone.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
