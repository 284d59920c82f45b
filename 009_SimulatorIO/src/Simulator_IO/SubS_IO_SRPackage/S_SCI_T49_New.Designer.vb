Imports EULYNX_Profile.Controls.PulseButton

Namespace Simulator_IO.SubS_IO_SRPackage
Partial Public Class S_SCI_T49_New
    Inherits PulseButton

End Class

End Namespace
