' Defines two serializable flow-specification types with no fields, each able to copy from, render
' and compare against an instance of its own type. Both classes have the same shape: Copy and
' AssignFlow reject a Nothing origin, cast the origin to their own type and return False. ToText
' writes an empty containment pair, and equality treats any two instances as equal.
Imports SySimFWK
Imports System.Windows.Forms.Cursors

Namespace Simulation_Package
<Serializable>
Public Class EST_SCI_GEN
    Implements IFlowSpecification
    Implements ICopyable
    Implements ITextable


    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin Is Nothing Then Exit Function
        ' DirectCast raises InvalidCastException when POrigin is another ICopyable type, so
        ' callers must pass an EST_SCI_GEN; nothing is copied and the result stays False.
        With DirectCast(POrigin, EST_SCI_GEN)
        End With
    End Function
    ''' <summary>
    ''' With ShowContainment set, Txt gains "()"; otherwise it is left unchanged.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub

    Public Shared Operator <>(B As EST_SCI_GEN, A As EST_SCI_GEN) As Boolean
        ' Defined through = with the operands swapped, so it returns False for every pair.
        Return Not A = B
    End Operator
    Public Shared Operator =(B As EST_SCI_GEN, A As EST_SCI_GEN) As Boolean
        ' Returns True for any two arguments, Nothing included, since there are no fields to
        ' compare.
        Return True
    End Operator

#Region "IFlowSpecification"

    Public Function AssignFlow(POrigin As IFlowSpecification, Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow
        AssignFlow = False
        If POrigin Is Nothing Then Exit Function
        ' Both Conjugated branches are empty, so the result is False either way.
        With DirectCast(POrigin, EST_SCI_GEN)
            If Not Conjugated Then
            Else
            End If
        End With
    End Function

#End Region
End Class
<Serializable>
Public Class EST_SMI_GEN
    Implements IFlowSpecification
    Implements ICopyable
    Implements ITextable


    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If POrigin Is Nothing Then Exit Function
        ' Same cast rule: an origin that is not an EST_SMI_GEN throws.
        With DirectCast(POrigin, EST_SMI_GEN)
        End With
    End Function
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub

    Public Shared Operator <>(B As EST_SMI_GEN, A As EST_SMI_GEN) As Boolean
        ' Always False, because = always returns True.
        Return Not A = B
    End Operator
    Public Shared Operator =(B As EST_SMI_GEN, A As EST_SMI_GEN) As Boolean
        Return True
    End Operator

#Region "IFlowSpecification"

    Public Function AssignFlow(POrigin As IFlowSpecification, Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow
        AssignFlow = False
        If POrigin Is Nothing Then Exit Function
        With DirectCast(POrigin, EST_SMI_GEN)
            If Not Conjugated Then
            Else
            End If
        End With
    End Function

#End Region
End Class
End Namespace
