Namespace Simulator_TDS.SubS_TDSPackage
Partial Class D36
    Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox

End Class
End Namespace
