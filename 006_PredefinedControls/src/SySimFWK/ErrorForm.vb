Namespace SySimFWK
''' <summary>
''' The dialog of the control bar's Errors button: OSimMaster.DoShowErrors fills ErrorText and
''' shows it modally.
''' </summary>
Public Class ErrorForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public so the caller can fill it before showing the form; it is read-only, unwrapped and
    ''' scrolls both ways, so long error lines stay whole.
    ''' </summary>
    Public WithEvents ErrorText As New TextBox
    Private WithEvents CloseButton As New Button

    Public Sub New()
        Text = "Errors"
        Size = New Size(640, 400)
        StartPosition = FormStartPosition.CenterParent
        ErrorText.Multiline = True
        ErrorText.ReadOnly = True
        ErrorText.ScrollBars = ScrollBars.Both
        ErrorText.WordWrap = False
        ErrorText.Dock = DockStyle.Fill
        CloseButton.Text = "Close"
        CloseButton.Dock = DockStyle.Bottom
        ' DialogResult OK lets the button close a modal dialog without a Click handler; because it
        ' is also AcceptButton and CancelButton, Enter and Escape close the dialog the same way.
        CloseButton.DialogResult = DialogResult.OK
        Controls.Add(ErrorText)
        Controls.Add(CloseButton)
        AcceptButton = CloseButton
        CancelButton = CloseButton
    End Sub
End Class
End Namespace
