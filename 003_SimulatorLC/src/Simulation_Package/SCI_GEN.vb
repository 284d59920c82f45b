' Defines a serializable flow specification with no fields. Its equality operators, copy, text
' output and flow assignment therefore have no data to compare or move. It implements
' IFlowSpecification, ICopyable and ITextable so the framework can treat it like other flow
' specifications.
Option Strict Off
Option Explicit On

Imports SySimFWK
Imports SMSupport

Namespace Simulation_Package
<Serializable()>
Public Class SCI_GEN
    Implements IFlowSpecification, ICopyable, ITextable

    ''' <summary>
    ''' Defined by negating =, so it returns False for any pair.
    ''' </summary>
    Public Shared Operator <> (B as SCI_GEN, A as SCI_GEN) as Boolean
        Return NOT A=B
    End Operator

    Public Overridable Function Copy( POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim A As SCI_GEN
        Copy = False
        if POrigin Is Nothing Then Exit Function
        A = CType(POrigin, SCI_GEN)
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        ' With ShowContainment True, "X" becomes "X()"; with False, Txt comes back unchanged.
        If ShowContainment Then Txt = Txt & "("
        If ShowContainment Then Txt = Txt & ")"
    End Sub

    ''' <summary>
    ''' With no fields to compare, every pair counts as equal, and neither argument is read.
    ''' </summary>
    Public Shared Operator = (B as SCI_GEN, A as SCI_GEN) as Boolean
        Return True
    End Operator

    Public Function AssignFlow(POrigin as IFlowSpecification, Conjugated as Boolean) as Boolean Implements IFlowSpecification.AssignFlow
        Dim A as SCI_GEN
        AssignFlow = False
        if POrigin Is Nothing Then Exit Function
        A = CType( POrigin, SCI_GEN )
        If Conjugated Then
        Else
        End If
    End Function

End Class
End Namespace
