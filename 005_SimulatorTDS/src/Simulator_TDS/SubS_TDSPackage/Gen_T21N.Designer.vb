Namespace Simulator_TDS.SubS_TDSPackage
Partial Public Class Gen_T21N
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton

End Class
End Namespace
