' Describes a stateless command-request flow with the same shape as its sibling flow classes. Copy
' and AssignFlow cast the source and report False. Equality holds for every pair of instances.
' ToText emits only the containment brackets.
Imports SySimFWK
Namespace Simulation_Package
<Serializable()>
Public Class Request_Commands
    Implements IFlowSpecification
    Implements ICopyable
    Implements ITextable

    ''' <summary>
    ''' Built on =, so two instances never compare as different.
    ''' </summary>
    Public Overloads Shared Operator <>(B As Request_Commands, A As Request_Commands) As Boolean
        Return Not (A = B)
    End Operator

    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim Result As Boolean = False
        If POrigin IsNot Nothing Then
            ' A source of another ICopyable type makes CType throw InvalidCastException; otherwise
            ' nothing changes.
            Dim Casted As Request_Commands = CType(POrigin, Request_Commands)
        End If
        Return Result
    End Function

    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        ' Appends "()" only when ShowContainment is set, since the class has no content to print.
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub

    Public Overloads Shared Operator =(B As Request_Commands, A As Request_Commands) As Boolean
        ' With no fields, R stays True whatever the operands are.
        Dim R As Boolean = True
        Return R
    End Operator

    Public Function AssignFlow(POrigin As IFlowSpecification, Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow
        Dim Result As Boolean = False
        If POrigin IsNot Nothing Then
            ' A wrong IFlowSpecification type fails here; Conjugated is not read.
            Dim Casted As Request_Commands = CType(POrigin, Request_Commands)
        End If
        Return Result
    End Function
End Class
End Namespace
