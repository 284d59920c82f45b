Option Strict On
Option Explicit On

Imports SMSupport

Namespace Simulation_Package

    ''' <summary>
    ''' The flow specification of the command (interlocking to point) point interface port. It carries no fields; the
    ''' messages travel on the port's message carrier.
    ''' </summary>
    <Serializable()> Public Class SCI_P_1
        Implements SySimFWK.IFlowSpecification
        Implements SySimFWK.ICopyable
        Implements SySimFWK.ITextable

        ''' <summary>
        ''' No fields to initialise: every instance is alike.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' There is nothing to copy, so the result is always False, meaning nothing changed. CType
        ''' throws InvalidCastException if POrigin is not an SCI_P_1.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim LTgtMsg As SCI_P_1
            Copy = False
            If POrigin IsNot Nothing Then
                LTgtMsg = CType(POrigin, SCI_P_1)
            End If
        End Function

        ''' <summary>
        ''' With ShowContainment it appends "()". Otherwise Txt is returned unchanged.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then Txt = Txt + "("
            If ShowContainment Then Txt = Txt + ")"
        End Sub

        ''' <summary>
        ''' Both operands are ignored, so any two values compare equal, Nothing included. &lt;&gt;
        ''' is therefore always False.
        ''' </summary>
        Public Shared Operator =(ByVal B As SCI_P_1, ByVal A As SCI_P_1) As Boolean
            Return True
        End Operator

        Public Shared Operator <>(ByVal B As SCI_P_1, ByVal A As SCI_P_1) As Boolean
            Return Not (A = B)
        End Operator

        ''' <summary>
        ''' Nothing is assigned and the result is always False. The cast only enforces the type of
        ''' POrigin.
        ''' </summary>
        Public Function AssignFlow(ByVal POrigin As SySimFWK.IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
            Dim LOrigin As SCI_P_1
            AssignFlow = False
            If POrigin IsNot Nothing Then
                LOrigin = CType(POrigin, SCI_P_1)
            End If
        End Function
    End Class

    ''' <summary>
    ''' The flow specification of the report (point to interlocking) point interface port. It carries no fields; the
    ''' messages travel on the port's message carrier.
    ''' </summary>
    <Serializable()> Public Class SCI_P_2
        Implements SySimFWK.IFlowSpecification
        Implements SySimFWK.ICopyable
        Implements SySimFWK.ITextable

        ''' <summary>
        ''' Like SCI_P_1, this type has no state.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns False, as there is no field that could differ. A wrong origin type throws at the
        ''' cast.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As SySimFWK.ICopyable) As Boolean Implements SySimFWK.ICopyable.Copy
            Dim LTgtMsg As SCI_P_2
            Copy = False
            If POrigin IsNot Nothing Then
                LTgtMsg = CType(POrigin, SCI_P_2)
            End If
        End Function

        ''' <summary>
        ''' Appends "()" only with ShowContainment.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements SySimFWK.ITextable.ToText
            If ShowContainment Then Txt = Txt + "("
            If ShowContainment Then Txt = Txt + ")"
        End Sub

        ''' <summary>
        ''' Always True, for any operands including Nothing, so &lt;&gt; below always yields False.
        ''' </summary>
        Public Shared Operator =(ByVal B As SCI_P_2, ByVal A As SCI_P_2) As Boolean
            Return True
        End Operator

        Public Shared Operator <>(ByVal B As SCI_P_2, ByVal A As SCI_P_2) As Boolean
            Return Not (A = B)
        End Operator

        ''' <summary>
        ''' Assigns nothing and returns False. A POrigin of another flow type fails the cast.
        ''' </summary>
        Public Function AssignFlow(ByVal POrigin As SySimFWK.IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements SySimFWK.IFlowSpecification.AssignFlow
            Dim LOrigin As SCI_P_2
            AssignFlow = False
            If POrigin IsNot Nothing Then
                LOrigin = CType(POrigin, SCI_P_2)
            End If
        End Function
    End Class

End Namespace
