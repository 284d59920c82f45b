' Core behind the Out_BL1_DT8 text box. Its constructor passes the control and the name to the
' base core in that order, tags the core and the port with fixed identifiers, and creates the
' String input port "inp".
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class Out_BL1_DT8_OutputTextBox_In_SubS_LS_SR
    Inherits SySimFWK.OSimDeviceCore

    Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        MyBase.SetStudioId("33cb934b-484e-4a8d-8a7a-6fc947449b78")
        Dim BindInp As Object = New InputPort_inp("inp", Me, D)
        BindInp.SetStudioId("c848cfae-72ca-492e-b347-5e41a6460880")

    End Sub
    ''' <summary>
    ''' Only clears the binding via UnBind; ErrList receives nothing.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim ox As SySimFWK.OSimDeviceCore = Nothing

        UnBind()

    End Sub
    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of String)

        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As NEW_Simulator_LS.SubS_LS_SRPackage.Out_BL1_DT8)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
End Class

End Namespace
