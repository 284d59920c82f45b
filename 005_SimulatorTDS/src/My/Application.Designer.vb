Namespace My

    ' The VB application framework starts the simulator with its main form.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New Global.Simulator_TDS.SubS_TDSForm
        End Sub

    End Class

End Namespace
