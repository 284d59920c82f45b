' Defines a flow-assignment contract and a generic, serializable box that holds one value. The box
' copies from another box with the same type argument and reports whether anything changed. It
' appends itself to a shared text buffer, compares equal by its held value, and converts
' implicitly to and from the raw value.
Namespace SySimFWK
''' <summary>
''' This interface indicates that the type is "flow"
''' </summary>
Public Interface IFlowSpecification
    Function AssignFlow(Origin As IFlowSpecification, Conjugated As Boolean) As Boolean

End Interface

''' <summary>
''' Generic address-aware value box, safe for others objects containment
''' </summary>
<Serializable>
Public Class OValueBox(Of TValueType)
    Implements ICopyable, ITextable
    Protected Value As TValueType

    ''' <summary>
    ''' Returns False for a Nothing origin, for a box of another type argument, or for an equal
    ''' value. Value.Equals is called on the current value, so that value must not be Nothing.
    ''' </summary>
    Public Overridable Function Copy(POrigin As ICopyable) As Boolean Implements ICopyable.Copy
        Dim OVB As OValueBox(Of TValueType)
        Dim Res As Boolean = False
        If POrigin IsNot Nothing Then
            OVB = TryCast(POrigin, OValueBox(Of TValueType))
            If OVB IsNot Nothing Then
                If Value.Equals(OVB.Value) = False Then
                    Value = OVB.Value
                    Res = True
                End If
            End If
        End If
        Return Res
    End Function

    ''' <summary>
    ''' With containment the value is appended in parentheses, so "a" becomes "a(5)". Without
    ''' containment it is comma-separated, so "a" becomes "a,5" and "" becomes "5". In both cases
    ''' Txt must not be Nothing.
    ''' </summary>
    Public Overridable Sub ToText(ByRef Txt As String, ShowContainment As Boolean) Implements ITextable.ToText
        If ShowContainment Then
            Txt = $"{Txt}({Value.ToString})"
        Else
            If Txt.Length > 0 Then
                Txt += ","
            End If
            Txt = $"{Txt}{Value.ToString}"
        End If
    End Sub

    Public Shared Operator <>(A As OValueBox(Of TValueType), B As OValueBox(Of TValueType)) As Boolean
        Return Not (A = B)
    End Operator

    ''' <summary>
    ''' A and A.Value must not be Nothing, because the comparison calls Equals on A's value.
    ''' </summary>
    Public Shared Operator =(A As OValueBox(Of TValueType), B As OValueBox(Of TValueType)) As Boolean
        Return A.Value.Equals(B.Value)
    End Operator

    Public Shared Widening Operator CType(O As TValueType) As OValueBox(Of TValueType)
        Dim R As New OValueBox(Of TValueType)

        R.Value = O
        Return R
    End Operator

    Public Shared Widening Operator CType(O As OValueBox(Of TValueType)) As TValueType
        ' A Nothing box converts to the type's default value, for example 0 for Integer.
        Dim VT As TValueType = Nothing
        If O IsNot Nothing Then
            VT = O.Value
        End If
        Return VT
    End Operator

    Public Function GetValue() As TValueType
        Return Value
    End Function

    Public Sub SetValue(P As TValueType)
        Value = P
    End Sub

End Class
End Namespace
