' Carries a flow with no payload between simulation ports. Because there is nothing to compare or
' transfer, = is always True. Copy and AssignFlow only type-check the origin and return False, and
' ToText emits at most a pair of parentheses.
Option Strict On
Imports System.Math
Namespace Simulation_Package
<Serializable()> _
Public Class Perform_FC_P_Or_FC_P_A
    Implements SySimFWK.IFlowSpecification, SySimFWK.ICopyable, SySimFWK.ITextable

    Public Shared Operator <>(ByVal B As Perform_FC_P_Or_FC_P_A, ByVal A As Perform_FC_P_Or_FC_P_A) As Boolean
        ' The operands are passed as A = B; their order makes no difference because = ignores
        ' both.
        Return Not (A = B)
    End Operator

    Public Overridable Function Copy(POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            Dim Origin As Perform_FC_P_Or_FC_P_A = DirectCast(POrigin,Perform_FC_P_Or_FC_P_A)
        End If
    End Function

  
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt &= "("
      
        If ShowContainment Then Txt &= ")"
    End Sub
    Public Shared Operator =(ByVal B As Perform_FC_P_Or_FC_P_A, ByVal A As Perform_FC_P_Or_FC_P_A) As Boolean
        ' No operand is dereferenced, so even two Nothing operands compare equal.
        Return True
    End Operator
    Public Function AssignFlow(POrigin As SySimFWK.IFlowSpecification, Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
        Dim result As Boolean = False
        If POrigin IsNot Nothing Then
            Dim Origin As Perform_FC_P_Or_FC_P_A = DirectCast(POrigin,Perform_FC_P_Or_FC_P_A)
        End If
        Return result
    End Function
End Class
End Namespace
