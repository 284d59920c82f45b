Namespace Simulator_TDS
Partial Class SubS_TDSForm
    Inherits PredefinedControls.OFormBase

End Class
End Namespace
