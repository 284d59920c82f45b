Namespace My

    ' The VB application framework starts the simulator with its main form.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New Global.Simulator_P.SubS_P_SR_Non_4W_IF_2Form
        End Sub

    End Class

End Namespace
