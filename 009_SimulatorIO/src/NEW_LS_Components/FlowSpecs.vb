' Defines two flow specifications with no data fields, each implementing IFlowSpecification,
' ICopyable and ITextable. With nothing to compare or transfer, any two instances are equal. Copy
' and AssignFlow return False after a type check, and ToText emits at most an empty pair of
' parentheses. The second class repeats the first member for member under its own type.
Imports SySimFWK
Imports NEW_LS_Components

Namespace NEW_LS_Components

    <Serializable()>
    Public Class EST_SCI_GEN
        Implements IFlowSpecification
        Implements ICopyable
        Implements ITextable


        Public Sub New()
            MyBase.New()

        End Sub

        ''' <summary>
        ''' Built on = with the parameter names swapped. Since = always yields True, this always
        ''' yields False.
        ''' </summary>
        Public Shared Operator <>(ByVal B As EST_SCI_GEN, ByVal A As EST_SCI_GEN) As Boolean
            Return Not (A = B)
        End Operator

        ''' <summary>
        ''' CType throws InvalidCastException for any other ICopyable type; otherwise the result is
        ''' False, because there is no field to change.
        ''' </summary>
        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim result As Boolean = False
            If POrigin IsNot Nothing Then
                Dim p As EST_SCI_GEN = CType(POrigin, EST_SCI_GEN)
            End If
            Return result
        End Function

        ''' <summary>
        ''' Appends "()" only when ShowContainment is True.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

        ''' <summary>
        ''' No fields are read, so any two operands, including Nothing, compare equal.
        ''' </summary>
        Public Shared Operator =(ByVal B As EST_SCI_GEN, ByVal A As EST_SCI_GEN) As Boolean
            Dim equal As Boolean = True
            Return equal
        End Operator

        ''' <summary>
        ''' Both the direct and the Conjugated branch are empty, so the result is False whatever
        ''' Conjugated is, and also when POrigin is Nothing.
        ''' </summary>
        Public Function AssignFlow(ByVal POrigin As IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow
            Dim modified As Boolean = False
            If POrigin IsNot Nothing Then
                Dim p As EST_SCI_GEN = CType(POrigin, EST_SCI_GEN)
                If Not Conjugated Then

                Else

                End If
            End If
            Return modified
        End Function


    End Class

    ''' <summary>
    ''' Same members and behaviour as EST_SCI_GEN. Passing an EST_SCI_GEN to this class's Copy or
    ''' AssignFlow fails the CType cast.
    ''' </summary>
    <Serializable()>
    Public Class EST_SMI_GEN
        Implements IFlowSpecification
        Implements ICopyable
        Implements ITextable


        Public Sub New()
            MyBase.New()

        End Sub

        Public Shared Operator <>(ByVal B As EST_SMI_GEN, ByVal A As EST_SMI_GEN) As Boolean
            Return Not (A = B)
        End Operator

        Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim result As Boolean = False
            If POrigin IsNot Nothing Then
                Dim p As EST_SMI_GEN = CType(POrigin, EST_SMI_GEN)
            End If
            Return result
        End Function

        Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then Txt &= "("
            If ShowContainment Then Txt &= ")"
        End Sub

        Public Shared Operator =(ByVal B As EST_SMI_GEN, ByVal A As EST_SMI_GEN) As Boolean
            Dim equal As Boolean = True
            Return equal
        End Operator

        Public Function AssignFlow(ByVal POrigin As IFlowSpecification, ByVal Conjugated As Boolean) As Boolean Implements IFlowSpecification.AssignFlow
            Dim modified As Boolean = False
            If POrigin IsNot Nothing Then
                Dim p As EST_SMI_GEN = CType(POrigin, EST_SMI_GEN)
                If Not Conjugated Then

                Else

                End If
            End If
            Return modified
        End Function


    End Class

End Namespace
