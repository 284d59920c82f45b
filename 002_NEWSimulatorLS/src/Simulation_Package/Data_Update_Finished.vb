' Defines an event message with no payload. Its Id, 1, is passed to the base message, and a
' receiving queue picks a handler from that value through GetId. Copy and ToText fill in the
' framework interfaces without reading any field.
Namespace Simulation_Package
''' <summary>
''' Event message with no payload. Id is passed to MyBase.New, and receivers select a handler by
''' GetId.
''' </summary>
<[Serializable]> _
Class Data_Update_Finished
Inherits Global.SMSupport.SMEventMessage
Implements Global.SySimFWK.ICopyable
Implements Global.SySimFWK.ITextable
		
		''' <summary>
		''' A queue's Select Case on GetId alone decides the handler, so Ids must differ among the
		''' messages one queue dispatches.
		''' </summary>
		Public Const Id As Integer = 1
	
		Sub New()
		' The sender stays Nothing, so a receiver that stores GetSender records no sender. The
		' Sndr overload records the caller instead.
		MyBase.New(Id, Nothing)
		End Sub
	
		Public Overloads Overrides Function GetStudioId() As String
			Return "0937d145-a58e-4ddd-886d-cb12fe5fd0eb"
		End Function
	
		Public Overloads Overrides Function GetMessageName() As String
			Return "Simulation_Package.Data_Update_Finished"
		End Function
	
		Public Overloads Overrides Function GetMessageKind() As Global.SMSupport.SMMessageType
			Return Global.SMSupport.SMMessageType.EVENT
		End Function
	
		Sub New(Sndr As Object)
			MyBase.New(Id, Sndr)
		
		End Sub
	
		Public Overridable Overloads Function Copy(POrigin As Global.SySimFWK.ICopyable) As Boolean Implements Global.SySimFWK.ICopyable.Copy
			Dim RetValue As Boolean
		
			RetValue = False
			If Not POrigin Is Nothing Then
				' CType throws InvalidCastException when POrigin is some other type.
				Dim A As Data_Update_Finished = CType(POrigin,Data_Update_Finished)
			End If
			Return RetValue
		End Function
	
		Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements Global.SySimFWK.ITextable.ToText
			' With ShowContainment the text gains an empty "()". Without it, Txt is left
			' unchanged.
			If ShowContainment Then Txt &= "("
			If ShowContainment Then Txt &= ")"
		End Sub
	
	
End Class
End Namespace
