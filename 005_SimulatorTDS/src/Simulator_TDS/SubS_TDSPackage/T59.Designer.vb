Imports EULYNX_Profile



Namespace Simulator_TDS.SubS_TDSPackage
    Partial Public Class T59
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton

    End Class
End Namespace
