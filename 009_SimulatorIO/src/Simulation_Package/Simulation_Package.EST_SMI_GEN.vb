' Flow specification with no fields. Every instance equals every other, and copying or assigning a
' flow leaves it unchanged and returns False.
Imports SMSupport
Imports SySimFWK

Namespace Simulation_Package
'''<summary>
'''FlowSpecification EST_SMI_GEN
'''</summary>
<Serializable> Public Class EST_SMI_GEN
Implements SySimFWK.IFlowSpecification,SySimFWK.ICopyable, SySimFWK.ITextable
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Copy = False
        If (POrigin Is Nothing = False) Then
            Dim Origin As EST_SMI_GEN = POrigin
        End If
    End Function

    ''' <summary>
    ''' Writes "()" when ShowContainment is True and nothing otherwise.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If (ShowContainment) Then
            Txt += "("
        End If
        If (ShowContainment) Then
            Txt += ")"
        End If
    End Sub


    Public Shared Operator <>(ByVal B As EST_SMI_GEN, ByVal A As EST_SMI_GEN) As Boolean
        Return (Not (A = B))
    End Operator

    ''' <summary>
    ''' Returns True without examining A or B, so Nothing also compares equal to an instance.
    ''' </summary>
    Public Shared Operator =(ByVal B As EST_SMI_GEN, ByVal A As EST_SMI_GEN) As Boolean
        Return True
    End Operator

    ''' <summary>
    ''' Conjugated picks between two empty branches, so the result stays False. A mismatched origin
    ''' type only has the effect of an InvalidCastException at the cast.
    ''' </summary>
    Public Function AssignFlow(ByVal POrigin As IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow
        AssignFlow = False
        If (POrigin Is Nothing = False) Then
            Dim Origin As EST_SMI_GEN = POrigin
            If (Conjugated = False) Then

            Else

            End If
        End If
    End Function

End Class
End Namespace
