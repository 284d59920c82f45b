''' <summary>
''' The control bar of the SubS_P_SR_Non_4W_IF_2 simulation. It adds no members, so all behaviour
''' comes from SySimControlBar; the SimMaster finds it by its core name "SySimControlBar".
''' </summary>
Public Class SySimControlBar_SubS_P_SR_Non_4W_IF_2
    Inherits PredefinedControls.SySimControlBar

    Public Sub New()
        MyBase.New()
    End Sub
End Class
