Namespace Simulator_TDS.SubS_TDSPackage
Partial Public Class Gen_T10
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton

End Class
End Namespace
