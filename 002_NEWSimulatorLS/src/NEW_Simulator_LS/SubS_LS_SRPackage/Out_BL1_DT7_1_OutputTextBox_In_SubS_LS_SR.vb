' Simulation core for the Out_BL1_DT7_1 text box, holding one String input port named "inp". Bind
' resets any existing binding through UnBind, resolves nothing further and leaves ErrList
' untouched.
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class Out_BL1_DT7_1_OutputTextBox_In_SubS_LS_SR
    Inherits SySimFWK.OSimDeviceCore

    Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        MyBase.SetStudioId("255ef1ea-7371-42f4-be8a-172f85192592")
        ' Held only as Object, so SetStudioId on the next line is bound late, at run time.
        Dim BindInp As Object = New InputPort_inp("inp", Me, D)
        BindInp.SetStudioId("960a6148-e8f6-4a86-888b-5c9437138d5d")

    End Sub
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim ox As SySimFWK.OSimDeviceCore = Nothing

        UnBind()

    End Sub
    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of String)

        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As NEW_Simulator_LS.SubS_LS_SRPackage.Out_BL1_DT7_1)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
End Class

End Namespace
