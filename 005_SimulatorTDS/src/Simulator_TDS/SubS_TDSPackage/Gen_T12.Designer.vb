Namespace Simulator_TDS.SubS_TDSPackage
Partial Public Class Gen_T12
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator

End Class
End Namespace
