Namespace Simulator_LC.SubS_LC_SRPackage
Partial Class Out_S_SCI_LC_T9
End Class
End Namespace
