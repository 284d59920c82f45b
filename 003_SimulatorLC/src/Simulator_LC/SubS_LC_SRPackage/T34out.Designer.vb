Namespace Simulator_LC.SubS_LC_SRPackage
Partial Class T34out
  Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator

End Class
End Namespace
