' Tags Excel cells through their comments: EncodeCellComment writes the cell kind's enum name, a
' colon and an optional entity id. DecodeCell parses that back and, only for cells with a comment,
' also reads the cell value as Text, leaving it empty when reading fails. Both sides depend on
' this "Name:id" layout.
Imports Microsoft.Office.Interop

Namespace ExcelCommon

Public Class OExcelBase
    Public Enum EXCellType
        None
        Time
        LineType
        Message
        Receiver
        Sender
        Reflecter
        TimeHdr
        LineTypeHdr
        MessageHdr
        MessageParametersHdr
        InstanceHdr
        MessageParameters
        StateChange
    End Enum

    Public Enum ERowType
        PrimaryTrigger
        SystemResponse
        SystemFlow
        StateChange
        Other
    End Enum

    Public Shared Function EncodeCellComment(ByVal CellType As EXCellType, ByVal EntityId As String) As String
        Dim Res As String
        Res = System.Enum.Format(CellType.GetType(), CellType, "G") & ":"
        If EntityId IsNot Nothing AndAlso EntityId <> "" Then
            Res = Res & EntityId
        End If
        Return Res
    End Function

    Public Shared Sub DecodeCell(ByVal Rng As Excel.Range, ByRef CellType As EXCellType, ByRef EntityId As String, ByRef Text As String)
        CellType = EXCellType.None
        EntityId = ""
        Text = ""
        Dim Cmt As Excel.Comment = Rng.Comment
        If Cmt IsNot Nothing Then
            Dim s As String = Cmt.Text()
            If s IsNot Nothing Then
                Dim i As Integer = s.IndexOf(":")
                If i >= 0 Then
                    Dim ct As String = Microsoft.VisualBasic.Left(s, i)
                    Try
                        ' Only the text before the first colon is parsed. Mid is 1-based, so i + 2
                        ' starts just past the colon: "Message:42" gives i = 7 and id "42". An
                        ' unknown name leaves None and an empty id.
                        CellType = CInt(System.Enum.Parse(GetType(EXCellType), ct))
                        EntityId = Microsoft.VisualBasic.Mid(s, i + 2)
                    Catch
                        CellType = EXCellType.None
                    End Try
                End If
            End If
            Try
                Text = Rng.Value.ToString()
            Catch

            End Try
        End If
    End Sub

End Class

End Namespace
