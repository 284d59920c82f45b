' Defines a flow specification type with no data members that the framework can copy, print and
' assign through its interfaces. With no fields to compare, = returns True for any pair, and <> is
' its negation, so the two operators never disagree.
Imports SySimFWK
Imports SMSupport
Namespace Simulation_Package
<Serializable()>
Public Class SCI_GEN
    Implements IFlowSpecification
    Implements ICopyable
    Implements ITextable

    ''' <summary>
    ''' Visual Basic requires = and &lt;&gt; to be declared as a pair. Defining this one through =
    ''' keeps them consistent.
    ''' </summary>
    Public Overloads Shared Operator <>(B As SCI_GEN, A As SCI_GEN) As Boolean
        Return Not (A = B)
    End Operator

    Public Overridable Overloads Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim RetValue As Boolean

        RetValue = False
        If Not POrigin Is Nothing Then
            ' CType throws InvalidCastException when POrigin is not an SCI_GEN.
            Dim A As SCI_GEN = CType(POrigin, SCI_GEN)
        End If
        Return RetValue
    End Function


    Public Overridable Overloads Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        ' Text gains an empty "()" only with ShowContainment.
        If ShowContainment Then Txt &= "("
        If ShowContainment Then Txt &= ")"
    End Sub

    Public Shared Operator =(B As SCI_GEN, A As SCI_GEN) As Boolean
        Return True
    End Operator


    Public Function AssignFlow(POrigin As IFlowSpecification, Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow
        Dim RetValue As Boolean

        RetValue = False
        If Not POrigin Is Nothing Then

            ' AssignFlow accepts only an SCI_GEN origin. A different flow type makes CType throw.
            Dim A As SCI_GEN = CType(POrigin, SCI_GEN)

            If Not Conjugated Then

            Else

            End If
        End If

        Return RetValue
    End Function
End Class
End Namespace
