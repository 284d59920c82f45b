' Describes a flow with no data of its own, which the simulation framework exchanges through the
' SySimFWK interfaces for copying, text output and flow assignment. With no state, equality holds
' for every pair of instances. Copy and assignment only check the source's type.
Imports SySimFWK
Namespace Simulation_Package
<Serializable()>
Public Class Request_Command_Rejected_Maintainer
    Implements IFlowSpecification
    Implements ICopyable
    Implements ITextable

    ''' <summary>
    ''' Defined as the negation of =, so it gives False for every pair of operands.
    ''' </summary>
    Public Overloads Shared Operator <>(B As Request_Command_Rejected_Maintainer, A As Request_Command_Rejected_Maintainer) As Boolean
        Return Not (A = B)
    End Operator

    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If POrigin IsNot Nothing Then
            ' CType throws InvalidCastException if POrigin is another ICopyable type. There are no
            ' fields to copy, so Result stays False.
            Dim Casted As Request_Command_Rejected_Maintainer = CType(POrigin, Request_Command_Rejected_Maintainer)
        End If
        Return Result
    End Function

    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        ' With ShowContainment the output is the empty pair "()"; otherwise Txt is unchanged.
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub

    Public Overloads Shared Operator =(B As Request_Command_Rejected_Maintainer, A As Request_Command_Rejected_Maintainer) As Boolean
        ' There are no fields to compare, so this is True for any operands, even Nothing.
        Dim R As Boolean = True
        Return R
    End Operator

    Public Function AssignFlow(POrigin As IFlowSpecification, Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow
        Dim Result As Boolean = False
        If POrigin IsNot Nothing Then
            ' Only the type check happens here; a wrong flow type throws before Result is
            ' returned.
            Dim Casted As Request_Command_Rejected_Maintainer = CType(POrigin, Request_Command_Rejected_Maintainer)
        End If
        Return Result
    End Function
End Class
End Namespace
