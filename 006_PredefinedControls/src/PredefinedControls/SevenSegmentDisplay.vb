' Shows a simulated decimal input on a seven-segment array, fitting it to ArrayCount digit
' positions each step. The decimal point takes no position, and any failure blanks the display.
Imports SySimFWK
Imports SySal
Imports SySal.ComboBoxItem
Imports SySal.Management
Imports System.Drawing.Drawing2D

Namespace PredefinedControls
Public Class SevenSegmentDisplay
    Inherits DravetraSySimControls.SevenSegmentArray

#Region "SimCore wiring"

    Protected WithEvents SimCore As OSimDeviceCore

    Protected Inp As OInputPort(Of Decimal)

    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Try

            Dim fmt As String = FmtString()

            Dim s As String
            If fmt = "" Then
                s = Inp.GetLatchedValue().ToString
            Else
                ' FormatNumber reads FmtString as the number of decimals, so "2" turns 3.14159
                ' into "3.14".
                s = FormatNumber(Inp.GetLatchedValue(), fmt, GroupDigits:=TriState.False)
            End If
            s = s.Replace(",", ".")
            Dim dotPos As Integer = s.IndexOf(".")
            Dim u As String = s.Replace(".", "")
            ' With ArrayCount 4, "12.5" becomes " 12.5" with one pad space, while "12345.6" is cut
            ' to "1234" and its dot, now past the kept digits, is dropped.
            If u.Length > ArrayCount Then u = u.Substring(0, ArrayCount)
            Dim v As String = u
            If dotPos >= 0 AndAlso dotPos <= v.Length Then
                v = v.Substring(0, dotPos) & "." & v.Substring(dotPos)
            End If
            If u.Length < ArrayCount Then v = StrDup(ArrayCount - u.Length, " "c) & v

            Value = v
        Catch
            Value = ""
        End Try
    End Sub

    Protected Overridable Function FmtString() As String
        Return ""
    End Function

#End Region

End Class
End Namespace
