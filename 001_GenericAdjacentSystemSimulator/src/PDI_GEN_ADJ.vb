''' <summary>
''' Defines a flow-specification data type with no fields, so its members carry no data. The =
''' operator returns True for any two instances, and &lt;&gt; is its negation. Copy and AssignFlow
''' cast a non-null origin and return False.
''' </summary>
<Serializable()> _
Public Class PDI_GEN_ADJ : Implements SySimFWK.IFlowSpecification, SySimFWK.ICopyable, SySimFWK.ITextable
Public Shared Operator <>(ByVal B As PDI_GEN_ADJ, ByVal A As PDI_GEN_ADJ) As Boolean
Return Not (A = B)
End Operator
Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
Dim Visitor As Boolean = False
If POrigin IsNot Nothing Then
' CType throws InvalidCastException when the origin is a different ICopyable type.
Dim OriginTCPdataSet As PDI_GEN_ADJ = CType(POrigin, PDI_GEN_ADJ)
End If
Return Visitor
End Function
''' <summary>
''' Example: Txt "x" with ShowContainment True becomes "x()"; with False it stays "x".
''' </summary>
Public Overridable Sub ToText(ByRef Txt As System.String, ByVal ShowContainment As System.Boolean) Implements SySimFWK.ITextable.ToText
If (ShowContainment = True) Then
Txt = (Txt + "(")
End If
If (ShowContainment = True) Then
Txt = (Txt + ")")
End If
End Sub
Public Shared Operator =(ByVal B As PDI_GEN_ADJ, ByVal A As PDI_GEN_ADJ) As Boolean
Dim Result As Boolean = True
Return [Result]
End Operator
Public Function AssignFlow(ByVal POrigin As SySimFWK.IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
Dim Visitor As Boolean = False
If (POrigin IsNot Nothing) Then
Dim OriginPDIdataSet As PDI_GEN_ADJ = CType(POrigin, PDI_GEN_ADJ)
If (Conjugated = True) Then
Else
End If
End If
Return Visitor
End Function
End Class
