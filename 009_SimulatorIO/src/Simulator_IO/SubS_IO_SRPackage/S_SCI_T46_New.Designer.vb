Imports EULYNX_Profile.Controls.PulseIndicator

Namespace Simulator_IO.SubS_IO_SRPackage
Partial Public Class S_SCI_T46_New
    Inherits PulseIndicator

End Class

End Namespace
