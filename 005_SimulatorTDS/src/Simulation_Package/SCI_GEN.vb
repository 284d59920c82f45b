' Describes a flow type with no fields, so it takes part in the copy, text, equality and
' flow-assignment contracts without carrying data. Any two instances compare equal, Copy and
' AssignFlow always report no change, and ToText writes at most an empty bracket pair.
Imports SySimFWK
Namespace Simulation_Package
<Serializable()>
Public Class SCI_GEN
    Implements SySimFWK.IFlowSpecification
    Implements SySimFWK.ICopyable
    Implements SySimFWK.ITextable

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Defined as the negation of =, so with = always True this returns False for any pair.
    ''' </summary>
    Overloads Shared Operator <>(ByVal B As SCI_GEN, ByVal A As SCI_GEN) As Boolean
        Return Not (A = B)
    End Operator


    ''' <summary>
    ''' Returns False for every input, because there are no fields to transfer.
    ''' </summary>
    Public Overridable Function Copy(ByVal POrigin As ICopyable) As Boolean Implements ICopyable.Copy

        Dim Modified As Boolean = False

        If POrigin IsNot Nothing Then

            ' DirectCast throws InvalidCastException if a non-null argument is another type.
            Dim Origin As SCI_GEN = DirectCast(POrigin, SCI_GEN)

        End If

        Return Modified

    End Function

    ''' <summary>
    ''' Gives "()" when ShowContainment is True, which is how a containing type shows this part.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ByVal ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt = Txt & "("
        End If

        If ShowContainment Then
            Txt = Txt & ")"
        End If
    End Sub

    ''' <summary>
    ''' Returns True without reading either operand, so even two Nothing references compare equal.
    ''' </summary>
    Overloads Shared Operator =(ByVal B As SCI_GEN, ByVal A As SCI_GEN) As Boolean
        Dim Modified As Boolean = True
        Return Modified
    End Operator

    ''' <summary>
    ''' Checks the type of a non-null origin but copies nothing in either direction, so the result
    ''' is False.
    ''' </summary>
    Public Function AssignFlow(ByVal POrigin As IFlowSpecification,
                               ByVal Conjugated As Boolean) _
               As Boolean Implements IFlowSpecification.AssignFlow

        Dim Modified As Boolean = False

        If POrigin IsNot Nothing Then

            Dim Origin As SCI_GEN = DirectCast(POrigin, SCI_GEN)

            If Conjugated = False Then

            Else

            End If
        End If

        Return Modified

    End Function

End Class
End Namespace
