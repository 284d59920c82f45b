''' <summary>
''' Two flow specification classes, SCI_AdjS_Prim_Specific and SCI_AdjS_Sec_Specific, both without
''' fields, so every operation on them has a fixed outcome. = yields True, &lt;&gt; yields False,
''' Copy and AssignFlow return False, and ToText adds at most "()". Both are serializable and
''' implement the same three SySimFWK interfaces.
''' </summary>
<Serializable>
Public Class SCI_AdjS_Prim_Specific
    Implements SySimFWK.IFlowSpecification, SySimFWK.ICopyable, SySimFWK.ITextable

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Defined through =, which ignores its operands, so this is False for any pair, Nothing
    ''' included.
    ''' </summary>
    Public Shared Operator <>(B As SCI_AdjS_Prim_Specific, A As SCI_AdjS_Prim_Specific) As Boolean
        Return Not A = B
    End Operator

    Public Overridable Overloads Function Copy(POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            Dim Casted As SCI_AdjS_Prim_Specific = POrigin
        End If
    End Function

    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt = Txt + "("
        If ShowContainment Then Txt = Txt + ")"
    End Sub

    ''' <summary>
    ''' Does not look at A or B, so two Nothing references, or one, still compare equal.
    ''' </summary>
    Public Shared Operator =(B As SCI_AdjS_Prim_Specific, A As SCI_AdjS_Prim_Specific) As Boolean
        Return True
    End Operator

    ''' <summary>
    ''' Both the conjugated and non-conjugated branches are empty, so the result stays False
    ''' whatever the origin.
    ''' </summary>
    Public Function AssignFlow(POrigin As SySimFWK.IFlowSpecification, Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
        AssignFlow = False
        If POrigin IsNot Nothing Then
            Dim Casted As SCI_AdjS_Prim_Specific = POrigin
            If Conjugated = False Then
            Else
            End If
        End If
    End Function
End Class
''' <summary>
''' Mirrors SCI_AdjS_Prim_Specific member for member, with the same fixed results.
''' </summary>
<Serializable>
Public Class SCI_AdjS_Sec_Specific
    Implements SySimFWK.IFlowSpecification, SySimFWK.ICopyable, SySimFWK.ITextable

    Public Sub New()

    End Sub

    Public Shared Operator <>(B As SCI_AdjS_Sec_Specific, A As SCI_AdjS_Sec_Specific) As Boolean
        Return Not A = B
    End Operator

    Public Overridable Overloads Function Copy(POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
        Copy = False
        If Not POrigin Is Nothing Then
            Dim Casted As SCI_AdjS_Sec_Specific = POrigin
        End If
    End Function

    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
        If ShowContainment Then Txt = Txt + "("
        If ShowContainment Then Txt = Txt + ")"
    End Sub

    ''' <summary>
    ''' Like the Prim class, answers True without inspecting either operand.
    ''' </summary>
    Public Shared Operator =(B As SCI_AdjS_Sec_Specific, A As SCI_AdjS_Sec_Specific) As Boolean
        Return True
    End Operator

    ''' <summary>
    ''' Neither branch assigns anything, so a non-Nothing origin also yields False.
    ''' </summary>
    Public Function AssignFlow(POrigin As SySimFWK.IFlowSpecification, Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
        AssignFlow = False
        If POrigin IsNot Nothing Then
            Dim Casted As SCI_AdjS_Sec_Specific = POrigin
            If Conjugated = False Then
            Else
            End If
        End If
    End Function
End Class
