Namespace My

    ' The VB application framework starts the simulator with its main form.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New Global.Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewForm
        End Sub

    End Class

End Namespace
