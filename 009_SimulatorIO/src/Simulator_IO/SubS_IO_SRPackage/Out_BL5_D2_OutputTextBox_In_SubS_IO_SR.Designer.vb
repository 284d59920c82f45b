Imports SySimFWK

Namespace Simulator_IO.SubS_IO_SRPackage
Public Class Out_BL5_D2_OutputTextBox_In_SubS_IO_SR
    Inherits OSimDeviceCore

    ''' <summary>
    ''' UnBind the OSimDeviceCore
    ''' </summary>
    ''' <param name="ErrList"></param>
    ''' <remarks></remarks>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim _thisparent As OSimDeviceCore = Nothing
        MyBase.UnBind()
    End Sub

    Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox) 'you could change type of D in order to facilitate access to control methods
        MyBase.New(D, N)
        MyBase.SetStudioId("a019753d-5c46-44ba-8ffb-e2e2e70cc812")

        Dim inp As Object = New InputPort_inp("inp", Me, D)
        inp.SetStudioId("b5715696-80cd-4c88-9de6-014299bf73c8")

    End Sub

    Class InputPort_inp
        Inherits OInputPort(Of String)

        Sub New(N As String, Core As OSimDeviceCore, PortOwner As Out_BL5_D2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class


End Class

End Namespace
