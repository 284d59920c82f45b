' Derives a partial control bar from SySimControlBar with an empty parameterless constructor.
Namespace Simulator_IO.SubS_IO_SRPackage

    Partial Public Class SySimControlBar_SubS_IO_SR
        Inherits PredefinedControls.SySimControlBar

        Public Sub New()

        End Sub

    End Class

End Namespace
