' Subclasses the predefined simulator control bar, adding nothing; construction defers entirely to
' the base constructor.
Namespace Simulator_LC.SubS_LC_SRPackage
    Public Class SySimControlBar_SubS_LC_SR
        Inherits PredefinedControls.SySimControlBar

        Public Sub New()
            MyBase.New()
        End Sub
    End Class
End Namespace
