Namespace Simulator_LC.SubS_LC_SRPackage
Partial Class Out_S_SCI_LC_T10
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator

End Class
End Namespace
