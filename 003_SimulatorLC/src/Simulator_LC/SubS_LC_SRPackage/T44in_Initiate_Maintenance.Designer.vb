Namespace Simulator_LC.SubS_LC_SRPackage
Partial Class T44in_Initiate_Maintenance
  Inherits EULYNX_Profile.Controls.PulseButton.PulseButton

End Class
End Namespace
