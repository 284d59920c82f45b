Namespace Simulator_LC.SubS_LC_SRPackage
Partial Class Out_S_SCI_T12
End Class
End Namespace
