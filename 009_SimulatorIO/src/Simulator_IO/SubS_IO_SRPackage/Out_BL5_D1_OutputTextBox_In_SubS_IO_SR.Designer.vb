Imports SySimFWK

Namespace Simulator_IO.SubS_IO_SRPackage
Public Class Out_BL5_D1_OutputTextBox_In_SubS_IO_SR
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
        MyBase.SetStudioId("8c91eb7a-1ddf-4020-bd8b-87bea9a4a26b")

        Dim inp As Object = New InputPort_inp("inp", Me, D)
        inp.SetStudioId("6c453499-9bcf-4f1e-8a49-568d6ad3216a")

    End Sub

    Class InputPort_inp
        Inherits OInputPort(Of String)

        Sub New(N As String, Core As OSimDeviceCore, PortOwner As Out_BL5_D1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class


End Class

End Namespace
