Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Partial Public Class In_SMI_T7
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton

End Class
End Namespace
