' Declares a data-free command event tagged with Id 89, distinct from the Id 88 and Id 90
' status-report events beside it. Either constructor sets the Id, with a sender or with Nothing.
' The interface members carry no data.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class Msg_Status_Report_Completed_Prim
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public Const Id As Integer = 89

	Public Overrides Function GetStudioId() As String
		Return "f4d3741a-1b7a-4361-acc9-35240f78358f"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Msg_Status_Report_Completed_Prim"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Command
	End Function

	Public Sub New()
		MyBase.New(Msg_Status_Report_Completed_Prim.Id, Nothing)
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Msg_Status_Report_Completed_Prim.Id, Sndr)
	End Sub

	''' <summary>
	''' Never returns True, since no field can change. A mismatched non-Nothing origin makes CType
	''' throw.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As Msg_Status_Report_Completed_Prim = CType(POrigin, Msg_Status_Report_Completed_Prim)
		End If
        Return Result
    End Function

	''' <summary>
	''' With ShowContainment True the output is "()"; with False, Txt stays as it was.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
