Namespace Simulator_IO.SubS_IO_SRPackage
Partial Public Class SySimControlBar_SubS_IO_SR
    Inherits PredefinedControls.SySimControlBar

End Class
End Namespace
