' Defines a flow specification type with no data of its own. Every pair of instances compares
' equal, copying and flow assignment only cast the origin to SCI_GEN, and the text form is at most
' an empty pair of parentheses.
Namespace Simulation_Package
    <Serializable()>
    Public Class SCI_GEN
        Implements SySimFWK.IFlowSpecification
        Implements SySimFWK.ICopyable
        Implements SySimFWK.ITextable
        Public Overloads Shared Operator <>(ByVal B As SCI_GEN, ByVal A As SCI_GEN) As Boolean
            ' Negates the = operator below, which always returns True, so this always returns
            ' False.
            Return Not A = B
        End Operator

        Public Overridable Function Copy(POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim RetVal As Boolean = False
            If POrigin IsNot Nothing Then
                ' The cast throws InvalidCastException when the origin is not an SCI_GEN. When it
                ' succeeds, nothing is copied and the function still returns False.
                Dim ConcreteType As SCI_GEN = CType(POrigin, SCI_GEN)
            End If
            Return RetVal
        End Function

        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            ' With ShowContainment set, the two checks append "()"; otherwise Txt is left
            ' unchanged.
            If ShowContainment Then
                Txt = Txt & "("
            End If
            If ShowContainment Then
                Txt = Txt & ")"
            End If
        End Sub

        Public Overloads Shared Operator =(ByVal B As SCI_GEN, ByVal A As SCI_GEN) As Boolean
            Return True
        End Operator

        Public Function AssignFlow(ByVal POrigin As SySimFWK.IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
            Dim RetVal As Boolean = False
            If POrigin IsNot Nothing Then
                ' As in Copy, this cast is the only work done, and the function returns False for
                ' any origin, including Nothing.
                Dim ConcreteType As SCI_GEN = CType(POrigin, SCI_GEN)
            End If
            Return RetVal
        End Function
    End Class
End Namespace
