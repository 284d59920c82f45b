Namespace Simulator_TDS.SubS_TDSPackage
    Partial Public Class F3
#Region "SySim class overrides"

#End Region
    End Class
End Namespace
