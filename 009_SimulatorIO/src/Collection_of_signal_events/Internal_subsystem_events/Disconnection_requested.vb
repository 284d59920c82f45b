' Declares a data-free event with Id 77 that GetMessageKind classes as Response. Its reported name
' uses a space instead of the class name's underscore. The interface members hold no data to copy
' or describe.
Namespace Collection_of_signal_events.Internal_subsystem_events
<Serializable>
Friend Class Disconnection_requested
Inherits SMSupport.SMEventMessage
Implements SySimFWK.ICopyable, SySimFWK.ITextable
	Public Const Id As Integer = 77

	Public Overrides Function GetStudioId() As String
		Return "20be1435-e633-4871-9c3e-f0c03ccad159"
	End Function

	Public Overrides Function GetMessageName() As String
		Return "Internal subsystem events.Disconnection requested"
	End Function

	Public Overrides Function GetMessageKind() As SMSupport.SMMessageType
		Return SMSupport.SMMessageType.Response
	End Function

	Public Sub New()
		MyBase.New(Disconnection_requested.Id, Nothing)
	End Sub

	Public Sub New(ByVal Sndr As Object)
		MyBase.New(Disconnection_requested.Id, Sndr)
	End Sub

	''' <summary>
	''' Result stays False on every path, since no field can differ. CType throws
	''' InvalidCastException for a non-Nothing origin of another type.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim Result As Boolean = False

		If(Not POrigin Is Nothing)Then
			Dim Origin As Disconnection_requested = CType(POrigin, Disconnection_requested)
		End If
        Return Result
    End Function

	''' <summary>
	''' Appends "()" when ShowContainment is True; otherwise Txt is left as passed in.
	''' </summary>
	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		If(ShowContainment)Then Txt = Txt & "("
		If(ShowContainment)Then Txt = Txt & ")"
	End Sub
End Class
End Namespace
