Option Strict On

Imports PredefinedControls
Imports Simulator_TDS.SubS_TDSPackage

Namespace Simulator_TDS
Partial Public Class SubS_TDSForm
    Inherits OFormBase


End Class

End Namespace
