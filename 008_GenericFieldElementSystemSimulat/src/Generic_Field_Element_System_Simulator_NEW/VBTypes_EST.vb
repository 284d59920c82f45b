' Defines two serializable flow specifications, EST_SCI_GEN and EST_SMI_GEN, that hold no data and
' behave identically. Each plugs into the SySimFWK framework through IFlowSpecification, ICopyable
' and ITextable. AssignFlow and Copy check that the origin is not Nothing, cast it to their own
' class, and then return False. ToText writes only the containment parentheses, and the equality
' operators treat any two instances as equal. Since neither class keeps state, the methods need no
' particular call order.
Option Explicit On
Imports SySimFWK

Namespace Generic_Field_Element_System_Simulator_NEW
 
#Region "Flow Types - The implementation of Flows"

    <Serializable()>
    Public Class EST_SCI_GEN
        Implements IFlowSpecification
        Implements ICopyable
        Implements ITextable

#Region "Constants"

#End Region

#Region "Class Variables"


#End Region

#Region "Shared Properties"

#End Region

#Region "Constructors"

#End Region

#Region "Shared Methods"

        ''' <summary>
        ''' Negates =, so it returns False for every pair of operands, Nothing included; the swapped
        ''' parameter order has no effect.
        ''' </summary>
        Public Shared Operator <>(ByVal B As EST_SCI_GEN, ByVal A As EST_SCI_GEN) As Boolean
            Return Not (A = B)
        End Operator

        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim aux As Boolean = False
            If POrigin IsNot Nothing Then
                ' CType throws InvalidCastException when the origin is another ICopyable type, so
                ' a mismatched origin raises an error instead of returning False.
                Dim Origin As EST_SCI_GEN = CType(POrigin, EST_SCI_GEN)
            End If
            ' Every normal return gives False, including for a Nothing origin, since no values are
            ' copied.
            Return aux
        End Function

        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            ' With ShowContainment the text grows by exactly "()", so "X" becomes "X()"; otherwise
            ' Txt is left unchanged.
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

        ''' <summary>
        ''' Returns True whatever the operands are, so any two instances, or Nothing, compare equal.
        ''' </summary>
        Public Shared Operator =(ByVal B As EST_SCI_GEN, ByVal A As EST_SCI_GEN) As Boolean
            Dim aux As Boolean = True
            Return aux

        End Operator

        Public Function AssignFlow(ByVal POrigin As IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow
            Dim aux As Boolean = False


            If POrigin IsNot Nothing Then
                ' The cast rejects origins of a different flow type with InvalidCastException;
                ' both Conjugated branches then do nothing, so the result stays False.
                Dim Origin As EST_SCI_GEN = CType(POrigin, EST_SCI_GEN)
                If Not Conjugated Then

                Else

                End If
            End If

            Return aux
        End Function
#End Region

#Region "Class Methods"


#End Region

    End Class

    <Serializable()>
    Public Class EST_SMI_GEN
        Implements IFlowSpecification
        Implements ICopyable
        Implements ITextable

#Region "Constants"

#End Region

#Region "Class Variables"


#End Region

#Region "Shared Properties"

#End Region

#Region "Constructors"

#End Region

#Region "Shared Methods"

        ''' <summary>
        ''' Follows the same rule as EST_SCI_GEN: this is False for every pair because = returns
        ''' True.
        ''' </summary>
        Public Shared Operator <>(ByVal B As EST_SMI_GEN, ByVal A As EST_SMI_GEN) As Boolean
            Return Not (A = B)
        End Operator

        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim aux As Boolean = False
            If POrigin IsNot Nothing Then
                ' Throws InvalidCastException for an origin that is not EST_SMI_GEN; otherwise
                ' Copy returns False.
                Dim Origin As EST_SMI_GEN = CType(POrigin, EST_SMI_GEN)
            End If
            Return aux
        End Function

        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

        Public Shared Operator =(ByVal B As EST_SMI_GEN, ByVal A As EST_SMI_GEN) As Boolean
            Dim aux As Boolean = True
            Return aux

        End Operator

        Public Function AssignFlow(ByVal POrigin As IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow
            Dim aux As Boolean = False


            If POrigin IsNot Nothing Then
                ' As in EST_SCI_GEN, Conjugated chooses between two empty branches, and False is
                ' returned.
                Dim Origin As EST_SMI_GEN = CType(POrigin, EST_SMI_GEN)
                If Not Conjugated Then

                Else

                End If
            End If

            Return aux
        End Function
#End Region

#Region "Class Methods"


#End Region

    End Class

#End Region

End Namespace
