Option Strict Off
Option Explicit On

Namespace Simulator_TDS
Partial Public Class SubS_TDSForm
    Inherits PredefinedControls.OFormBase
End Class
End Namespace
