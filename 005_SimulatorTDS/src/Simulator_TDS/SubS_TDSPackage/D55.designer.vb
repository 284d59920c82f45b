Namespace Simulator_TDS.SubS_TDSPackage
Partial Class D55
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox

End Class
End Namespace
