' Defines two field-less flow specification types, EST_SCI_GEN and EST_SMI_GEN, that behave
' identically through the SySimFWK copy, flow-assignment and text interfaces. Because neither
' holds state, = returns True for any pair and <> returns False. Copy and AssignFlow only
' type-check their argument and return False. ToText adds at most an empty pair of parentheses.
Namespace Simulation_Package

<Serializable()> Public Class EST_SCI_GEN
    Implements SySimFWK.IFlowSpecification, SySimFWK.ICopyable, SySimFWK.ITextable

    Public Shared Operator <>(B As EST_SCI_GEN, A As EST_SCI_GEN) As Boolean
        ' = ignores its operands and returns True, so this is False for every pair, even when
        ' either side is Nothing.
        Return Not (A = B)
    End Operator

    Public Overridable Function Copy(POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Orig As EST_SCI_GEN
        Dim R As Boolean = False

        If Not IsNothing(POrigin) Then
            ' DirectCast throws InvalidCastException if POrigin is another ICopyable type, and
            ' Nothing skips the cast. R is never set, so the result is always False.
            Orig = DirectCast(POrigin, EST_SCI_GEN)
        End If

        Return R
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText

        If ShowContainment Then
            ' With ShowContainment, "X" becomes "X()". Without it, Txt comes back unchanged.
            Txt = Txt & "("
        End If

        If ShowContainment Then
            Txt = Txt & ")"
        End If
    End Sub

    Public Shared Operator =(B As EST_SCI_GEN, A As EST_SCI_GEN) As Boolean
        Return True
    End Operator

    Public Function AssignFlow(POrigin As SySimFWK.IFlowSpecification, Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
        Dim Orig As EST_SCI_GEN
        Dim R As Boolean = False

        If Not IsNothing(POrigin) Then
            Orig = DirectCast(POrigin, EST_SCI_GEN)
            ' Both branches are empty, so Conjugated changes nothing and the result stays False.
            If Not Conjugated Then
            Else 'conjugate
            End If
        End If
        Return R
    End Function

End Class

''' <summary>
''' Mirrors EST_SCI_GEN member for member: equality is always True, and Copy and AssignFlow return
''' False after casting.
''' </summary>
<Serializable()> Public Class EST_SMI_GEN
    Implements SySimFWK.IFlowSpecification, SySimFWK.ICopyable, SySimFWK.ITextable

    Public Shared Operator <>(B As EST_SMI_GEN, A As EST_SMI_GEN) As Boolean
        Return Not (A = B)
    End Operator

    Public Overridable Function Copy(POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Dim Orig As EST_SMI_GEN
        Dim R As Boolean = False

        If Not IsNothing(POrigin) Then
            Orig = DirectCast(POrigin, EST_SMI_GEN)
        End If

        Return R
    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText

        If ShowContainment Then
            Txt = Txt & "("
        End If

        If ShowContainment Then
            Txt = Txt & ")"
        End If
    End Sub

    Public Shared Operator =(B As EST_SMI_GEN, A As EST_SMI_GEN) As Boolean
        Return True
    End Operator

    Public Function AssignFlow(POrigin As SySimFWK.IFlowSpecification, Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
        Dim Orig As EST_SMI_GEN
        Dim R As Boolean = False

        If Not IsNothing(POrigin) Then
            Orig = DirectCast(POrigin, EST_SMI_GEN)
            If Not Conjugated Then
            Else 'conjugate
            End If
        End If
        Return R
    End Function

End Class

End Namespace
