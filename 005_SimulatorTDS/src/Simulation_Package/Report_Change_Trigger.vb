' Provides an empty flow specification that can serve as a signal type. With no fields,
' comparisons treat any two instances as equal, and Copy and AssignFlow do nothing beyond casting
' the origin and returning False.
Option Strict On
Imports System.Math
Namespace Simulation_Package
<Serializable()> _
Public Class Report_Change_Trigger
    Implements SySimFWK.IFlowSpecification, SySimFWK.ICopyable, SySimFWK.ITextable

    Public Shared Operator <>(ByVal B As Report_Change_Trigger, ByVal A As Report_Change_Trigger) As Boolean
        ' Because = returns True for all operands, this operator never reports a difference.
        Return Not (A = B)
    End Operator

    Public Overridable Function Copy(POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Copy = False
        If POrigin IsNot Nothing Then
            Dim Origin As Report_Change_Trigger = DirectCast(POrigin,Report_Change_Trigger)
        End If
    End Function

  
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        ' Only the containment parentheses are written; Txt becomes Txt & "()" when
        ' ShowContainment is True.
        If ShowContainment Then Txt &= "("
      
        If ShowContainment Then Txt &= ")"
    End Sub
    Public Shared Operator =(ByVal B As Report_Change_Trigger, ByVal A As Report_Change_Trigger) As Boolean
        Return True
    End Operator
    Public Function AssignFlow(POrigin As SySimFWK.IFlowSpecification, Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
        Dim result As Boolean = False
        If POrigin IsNot Nothing Then
            Dim Origin As Report_Change_Trigger = DirectCast(POrigin,Report_Change_Trigger)
        End If
        Return result
    End Function
End Class
End Namespace
