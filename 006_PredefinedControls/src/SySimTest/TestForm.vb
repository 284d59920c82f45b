' Test form whose Start button click handler performs no action.
Namespace SySimTest
Public Class TestForm

    Public Sub StartButtonClk(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartButton.Click

    End Sub
End Class
End Namespace
