Imports SySimFWK

Namespace Simulator_IO.SubS_IO_SRPackage
Public Class Out_BL6_D2_OutputTextBox_In_SubS_IO_SR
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
        MyBase.SetStudioId("451da2ec-d029-40a5-81e8-9eb5b6d0a7b4")

        Dim inp As Object = New InputPort_inp("inp", Me, D)
        inp.SetStudioId("41810787-2eef-4cbe-aaf4-7864804926f9")

    End Sub

    Class InputPort_inp
        Inherits OInputPort(Of String)

        Sub New(N As String, Core As OSimDeviceCore, PortOwner As Out_BL6_D2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class


End Class

End Namespace
