Public Class SmokeTests
    <Fact>
    Public Sub ErrorsDialogListsText()
        Dim F As New ErrorForm
        F.ErrorText.Text = "x"
        Assert.Equal("x", F.ErrorText.Text)
    End Sub
End Class
