Imports SySimFWK

Namespace Simulator_IO.SubS_IO_SRPackage
Public Class Out_BL6_D1_OutputTextBox_In_SubS_IO_SR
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
        MyBase.SetStudioId("8d2c3e73-40e7-479c-ba6c-a0b8c2940727")

        Dim inp As Object = New InputPort_inp("inp", Me, D)
        inp.SetStudioId("787a1703-2cfa-4cf2-b4db-47555fd35e74")

    End Sub

    Class InputPort_inp
        Inherits OInputPort(Of String)

        Sub New(N As String, Core As OSimDeviceCore, PortOwner As Out_BL6_D1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class


End Class

End Namespace
