Namespace Simulator_IO.SubS_IO_SRPackage
Partial Class EST_T1X

End Class
End Namespace
