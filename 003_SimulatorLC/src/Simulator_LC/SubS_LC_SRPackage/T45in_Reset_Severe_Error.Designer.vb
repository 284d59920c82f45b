Namespace Simulator_LC.SubS_LC_SRPackage
Partial Class T45in_Reset_Severe_Error
  Inherits EULYNX_Profile.Controls.PulseButton.PulseButton

End Class
End Namespace
