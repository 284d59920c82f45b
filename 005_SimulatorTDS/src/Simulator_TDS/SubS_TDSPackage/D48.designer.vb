Namespace Simulator_TDS.SubS_TDSPackage
Partial Class D48
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider

End Class
End Namespace
