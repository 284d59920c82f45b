Namespace My

    ' The VB application framework starts the simulator with its main form.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New Global.NEW_Simulator_LS.SubS_LS_SRForm
        End Sub

    End Class

End Namespace
