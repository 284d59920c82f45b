' Describes a flow that carries no data: the copy, text, equality and flow-assignment methods of
' the three framework interfaces either do nothing or return fixed results. Copy and AssignFlow
' only cast their argument and return False, ToText adds at most a pair of parentheses, and
' equality is constant.
Namespace Simulation_Package
<Serializable>
Public Class F_SCI_Specific
    Implements SySimFWK.IFlowSpecification, SySimFWK.ICopyable, SySimFWK.ITextable

    Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Origin As F_SCI_Specific
        Copy = False
        ' A non-null argument that is not an F_SCI_Specific makes CType throw
        ' InvalidCastException, though the cast result is never read.
        If Not (POrigin Is Nothing) Then
            Origin = CType(POrigin, F_SCI_Specific)
        End If
    End Function


    ''' <summary>
    ''' Appends "()" to Txt when ShowContainment is True and leaves Txt unchanged otherwise.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then
            Txt &= "("
        End If
        If ShowContainment Then
            Txt &= ")"
        End If

    End Sub

    ' Redefine the equal and different operators
    Public Shared Operator =(ByVal B As F_SCI_Specific, ByVal A As F_SCI_Specific) As Boolean

        ' No operand is read, so every pair compares equal, Nothing included.
        Return True

    End Operator
    Public Shared Operator <>(ByVal B As F_SCI_Specific, ByVal A As F_SCI_Specific) As Boolean

        ' Defined through =, so this always returns False.
        Return Not A = B


    End Operator

    ' Assigns an incoming flow to this flow. 
    Public Function AssignFlow(ByVal POrigin As SySimFWK.IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
        Dim Origin As F_SCI_Specific
        AssignFlow = False
        If Not (POrigin Is Nothing) Then
            Origin = CType(POrigin, F_SCI_Specific)
            ' Both branches are empty, so the result stays False whatever Conjugated is.
            If Not Conjugated Then
            Else
            End If
        End If
    End Function

End Class
End Namespace
