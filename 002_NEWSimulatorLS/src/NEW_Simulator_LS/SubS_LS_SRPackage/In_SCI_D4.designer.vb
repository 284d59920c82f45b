Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Partial Public Class In_SCI_D4
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox

End Class
End Namespace
