Namespace Simulator_IO.SubS_IO_SRPackage
Partial Class EST_T2X

End Class
End Namespace
