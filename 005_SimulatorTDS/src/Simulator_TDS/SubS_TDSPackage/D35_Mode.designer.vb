Namespace Simulator_TDS.SubS_TDSPackage
Partial Class D35_Mode
    Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox

End Class
End Namespace
