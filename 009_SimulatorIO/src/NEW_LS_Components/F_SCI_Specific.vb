' Defines a flow specification with no fields, carried by the F_Specific port of the Hilfsblock
' state machine. It plugs into the framework through its copy, text and flow-assignment
' interfaces, and its equality operators make any two instances compare equal.
Imports SySimFWK

Namespace NEW_LS_Components
<Serializable> Public Class F_SCI_Specific
    Implements IFlowSpecification, ICopyable, ITextable

    ''' <summary>
    ''' Defined as the negation of =, and = returns True, so this returns False for every pair.
    ''' </summary>
    Public Shared Operator <>(ByVal B As F_SCI_Specific, ByVal A As F_SCI_Specific) As Boolean
        Return Not (A = B)
    End Operator

    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

        Dim RetValue As Boolean = False
        Dim MyOrigin As F_SCI_Specific

        If POrigin IsNot Nothing Then

            MyOrigin = CType(POrigin, F_SCI_Specific)
        End If

        Return RetValue

    End Function

    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText

        ' With ShowContainment set, the text gets an empty pair of parentheses, because there are
        ' no members to write between them.
        If ShowContainment Then Txt &= "("

        If ShowContainment Then Txt &= ")"

    End Sub

    Public Overloads Shared Operator =(ByVal B As F_SCI_Specific, ByVal A As F_SCI_Specific) As Boolean

        Return True

    End Operator

    Public Function AssignFlow(ByVal POrigin As IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow

        Dim RetValue As Boolean = False
        Dim MyOrigin As F_SCI_Specific

        If POrigin IsNot Nothing Then

            MyOrigin = CType(POrigin, F_SCI_Specific)

            If Conjugated = False Then

            Else

            End If

        End If

        Return RetValue

    End Function

End Class
End Namespace
