' Declares a field-free command event with Id 73. Callers build it with or without a sender. Copy
' and ToText satisfy the SySimFWK interfaces but have no data to transfer or print.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class Cd_Release_PDI_for_Maintenance
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public Const Id As Integer = 73

	Public Overrides Function GetStudioId() As String
		Return "7e00eff7-aecc-46c7-8578-8436a6d6dbdb"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Cd_Release_PDI_for_Maintenance"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Command
	End Function

	Public Sub New()
		MyBase.New(Cd_Release_PDI_for_Maintenance.Id, Nothing)
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Cd_Release_PDI_for_Maintenance.Id, Sndr)
	End Sub

	''' <summary>
	''' Returns False on every path, since there is nothing to copy. CType still throws
	''' InvalidCastException when a non-Nothing origin is of another type.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As Cd_Release_PDI_for_Maintenance = CType(POrigin, Cd_Release_PDI_for_Maintenance)
		End If
        Return Result
    End Function

	''' <summary>
	''' The only output possible is "()" when ShowContainment is True; otherwise Txt is unchanged.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
