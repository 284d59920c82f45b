Namespace Simulator_IO
Partial Class SubS_IO_SRForm
    Inherits PredefinedControls.OFormBase

End Class
End Namespace
