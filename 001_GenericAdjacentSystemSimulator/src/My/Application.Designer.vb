Namespace My

    ' The VB application framework starts the simulator with its main form.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New Global.Generic_Adjacent_System_Simulator.GenericAdjacentSystemForm
        End Sub

    End Class

End Namespace
