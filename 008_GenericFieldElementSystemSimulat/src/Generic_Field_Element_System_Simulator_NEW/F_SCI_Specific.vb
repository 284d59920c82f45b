Namespace Generic_Field_Element_System_Simulator_NEW
''' <summary>
''' Flow specification with no data fields. The = operator always returns True, so any two instances
''' compare equal.
''' </summary>
<Serializable>Public Class F_SCI_Specific
	Implements SySimFWK.IFlowSpecification, SySimFWK.ICopyable, SySimFWK.ITextable

	Public Shared Operator <>(ByVal B As F_SCI_Specific, ByVal A As F_SCI_Specific) As Boolean
		Return Not (A = B)
	End Operator

	''' <summary>
	''' Always returns False, whatever the origin. An origin of another type makes CType throw
	''' InvalidCastException.
	''' </summary>
	Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			Dim Origin As F_SCI_Specific = CType(POrigin, F_SCI_Specific)
		End If
		Return RetVal
	End Function


	Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
		' With ShowContainment the output is just "()", because the type has nothing to print.
		If ShowContainment Then Txt &= "("
		If ShowContainment Then Txt &= ")"
	End Sub

	Public Shared Operator =(ByVal B As F_SCI_Specific, ByVal A As F_SCI_Specific) As Boolean
		Return True
	End Operator


	Public Function AssignFlow(ByVal POrigin As SySimFWK.IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
		Dim RetVal As Boolean = False
		If POrigin IsNot Nothing Then
			Dim Origin As F_SCI_Specific = CType(POrigin, F_SCI_Specific)
		End If
		Return RetVal
	End Function
End Class
End Namespace
