' Wraps a Single in the OValueBox base so it converts implicitly to and from a plain Single and
' can be combined with arithmetic and ordering operators.
Namespace SySimFWK
#Region "Not Transactional"

<Serializable()>
Public Class OSingleValue
    Inherits OValueBox(Of Single)

    Public Shared Widening Operator CType(ByVal O As Single) As OSingleValue
        Return New OSingleValue With {.Value = O}
    End Operator

    Public Shared Widening Operator CType(ByVal O As OSingleValue) As Single
        Return O.Value
    End Operator

    Public Shared Operator +(ByVal A As OSingleValue, ByVal B As OSingleValue) As OSingleValue
        ' Each operator unwraps both operands through the widening conversion and computes in
        ' Single, and the result is boxed again by the Single-to-OSingleValue conversion; for
        ' example 1.5 + 2 gives a new box holding 3.5.
        Return CSng(A) + CSng(B)
    End Operator

    Public Shared Operator -(ByVal A As OSingleValue, ByVal B As OSingleValue) As OSingleValue
        Return CSng(A) - CSng(B)
    End Operator
    Public Shared Operator *(ByVal A As OSingleValue, ByVal B As OSingleValue) As OSingleValue
        Return CSng(A) * CSng(B)
    End Operator

    Public Shared Operator /(ByVal A As OSingleValue, ByVal B As OSingleValue) As OSingleValue
        Return CSng(A) / CSng(B)
    End Operator

    Public Shared Operator -(ByVal A As OSingleValue) As OSingleValue
        Return -CSng(A)
    End Operator

    Public Shared Operator >(ByVal A As OSingleValue, ByVal B As OSingleValue) As Boolean
        Return CSng(A) > CSng(B)
    End Operator

    Public Shared Operator <(ByVal A As OSingleValue, ByVal B As OSingleValue) As Boolean
        Return CSng(A) < CSng(B)
    End Operator

End Class
#End Region
End Namespace
