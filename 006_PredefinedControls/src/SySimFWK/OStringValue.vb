' Boxes a String value that starts empty rather than Nothing. It adds implicit conversions to and
' from String and from OSingleValue, concatenation, and greater-than and less-than comparisons on
' the text.
Namespace SySimFWK
''' <summary>
''' String value type object
''' </summary>

<Serializable>
Public Class OStringValue
    Inherits OValueBox(Of String)

    ''' <summary>
    ''' Starting at an empty string lets the base Copy and ToText call methods on Value straight
    ''' away.
    ''' </summary>
    Public Sub New()
        Value = ""
    End Sub


    Public Overrides Function Copy(POrigin As ICopyable) As Boolean
        Dim Res As Boolean = False

        If POrigin IsNot Nothing Then
            ' The check is for the exact type, so subclasses of OSingleValue skip this conversion
            ' and go directly to the base Copy.
            If POrigin.GetType Is GetType(OSingleValue) Then
                Dim PS As OSingleValue = POrigin
                Res = MyBase.Copy(CType(PS, OStringValue))
            Else
                Res = MyBase.Copy(POrigin)
            End If
        End If

        Return Res
    End Function

    Public Shared Widening Operator CType(ByVal O As String) As OStringValue
        ' A Nothing string produces a box whose Value is Nothing.
        Return New OStringValue With {.Value = O}
    End Operator

    Public Shared Widening Operator CType(ByVal O As OStringValue) As String
        Return O.Value
    End Operator

    Public Shared Operator +(ByVal A As OStringValue, B As OStringValue) As OStringValue
        ' Both operands are converted to String, concatenated and wrapped again, so "ab" + "c"
        ' gives a new box holding "abc".
        Return CType(CStr(A) + CStr(B), OStringValue)
    End Operator

    Public Shared Operator >(ByVal A As OStringValue, B As OStringValue) As Boolean
        Return CStr(A) > CStr(B)
    End Operator

    Public Shared Operator <(ByVal A As OStringValue, B As OStringValue) As Boolean
        Return CStr(A) < CStr(B)
    End Operator

    Public Shared Widening Operator CType(ByVal O As OSingleValue) As OStringValue
        Dim R As New OStringValue
        ' Uses ToString of the held value, so the resulting text follows that type's default
        ' formatting.
        R.SetValue(O.GetValue.ToString())

        Return R
    End Operator

End Class
End Namespace
