' Collects OError entries produced by port and part checks and formats them as text. Format prints
' each entry's level and reason, then the described part and ports, and can be limited to the most
' recent entries; HasErrors tells real errors apart from warnings.
Imports CommonSupport
Namespace SySimFWK
    Public Class OErrorList
        Private Errors As New List(Of OError)

        Public Function Format(Optional ByVal ErrorAmount As Integer = -1) As String
            Dim rt As String = "", m As Integer = 0

            ' A negative ErrorAmount prints every entry; otherwise only the last ErrorAmount are
            ' printed. For example, 5 entries with ErrorAmount 2 give start index 3, printing
            ' entries 3 and 4; ErrorAmount 9 gives -4, clamped to 0, printing all five.
            If ErrorAmount >= 0 Then
                m = Errors.Count - ErrorAmount
                If m < 0 Then m = 0
            End If
            For l = m To Errors.Count - 1
                Dim e As OError
                e = Errors(l)
                rt += e.FormatLevel() + ":" + e.Reason + ControlChars.NewLine
                If e.GetErroredPart IsNot Nothing Then rt += "  " + e.GetErroredPart().Description + ControlChars.NewLine
                For Each p In e.GetErroredPorts
                    rt += "  " + p.Description + ControlChars.NewLine
                Next
            Next
            Return rt
        End Function

        Public Function HasErrors() As Boolean
            Dim rt As Boolean = False
            ' Only entries at LError level count, so a list holding only warnings returns False
            ' even though IsEmpty is also False.
            For Each n In Errors
                If n.GetLevel() = OError.ELevel.LError Then
                    rt = True
                    Exit For
                End If
            Next
            Return rt
        End Function
        Public Function IsEmpty() As Boolean
            Return Errors.Count = 0
        End Function
        Public Sub Clear()
            Errors.Clear()
            Return
        End Sub
        '*************CompositeObject****************
        Public Function GetErrors() As List(Of OError)
            Return Errors
        End Function
        Public Function GetErrors(ByVal P As Integer) As OError
            Dim rt As OError = Nothing
            Try
                ' An out-of-range index yields Nothing.
                rt = Errors(P)
            Catch
                'Do nothing
            End Try
            Return rt
        End Function
        Public Sub AddErrors(ByVal P As OError)
            ' Ignores Nothing and any entry already contained.
            If P IsNot Nothing Then
                If Not Errors.Contains(P) Then
                    Errors.Add(P)
                End If
            End If
            Return
        End Sub
        Public Sub SetErrors(ByVal P As OError)
            AddErrors(P)
        End Sub
        '*************************************************
    End Class

End Namespace
