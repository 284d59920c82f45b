Namespace Simulator_IO.SubS_IO_SRPackage
Partial Class In_BL10_D1

End Class
End Namespace
