' Defines a serializable flow specification with no fields that the framework can copy, render as
' text, compare and assign as a flow. Since it has no state, each of these operations has nothing
' to transfer or check.
Imports SySimFWK
Imports SMSupport
Imports VBSimLibs


Namespace Generic_Field_Element_System_Simulator_NEW

    <Serializable>
    Public Class SCI_GEN
        Implements IFlowSpecification
        Implements ICopyable
        Implements ITextable


#Region "ICopyable"
        ''' <summary>
        ''' Returns False for any origin.
        ''' </summary>
        Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
            Dim lResult = False
            If (POrigin IsNot Nothing) Then
                Dim LOrigin = CType(
                    POrigin,
                    SCI_GEN
                    )
            End If
            Return lResult
        End Function
#End Region

#Region "ITextable"
        ''' <summary>
        ''' Adds "()" under containment and otherwise nothing.
        ''' </summary>
        Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
            If ShowContainment Then
                Txt &= "("
            End If

            If (ShowContainment) Then
                Txt &= ")"
            End If

        End Sub
#End Region

#Region "== and !="
        ''' <summary>
        ''' No fields are compared, so the result is True for any two operands, Nothing included.
        ''' </summary>
        Public Overloads Shared Operator =(
                    B As SCI_GEN,
                    A As SCI_GEN
                    ) As Boolean
            With A
                Return True

            End With

        End Operator

        ''' <summary>
        ''' Defined as the negation of =, so it is False for every pair.
        ''' </summary>
        Public Overloads Shared Operator <>(
                    B As SCI_GEN,
                    A As SCI_GEN
                    ) As Boolean
            Return Not (A = B)

        End Operator

#End Region

#Region "IFlowSpecification"
        ''' <summary>
        ''' Reports False for every origin and for both values of Conjugated.
        ''' </summary>
        Public Function AssignFlow(
                        POrigin As IFlowSpecification,
                        Conjugated As Boolean
                        ) As Boolean Implements IFlowSpecification.AssignFlow
            Dim lResult = False
            If (POrigin IsNot Nothing) Then
                Dim LOrigin = CType(
                    POrigin,
                    SCI_GEN
                    )
                If Not Conjugated Then
                Else
                End If
            End If
            Return lResult

        End Function

#End Region

    End Class

End Namespace
