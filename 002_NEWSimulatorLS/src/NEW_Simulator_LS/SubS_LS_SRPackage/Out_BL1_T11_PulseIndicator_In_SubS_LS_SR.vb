' Simulation core for the Out_BL1_T11 pulse indicator, with a single PulsedIn input port named
' "inp" as the control expects. Bind only calls UnBind.
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class Out_BL1_T11_PulseIndicator_In_SubS_LS_SR
    Inherits SySimFWK.OSimDeviceCore

    Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        MyBase.SetStudioId("45ae2c58-82cd-4968-b568-2d4740b67170")
        Dim BindInp As Object = New InputPort_inp("inp", Me, D)
        BindInp.SetStudioId("9640ea88-1506-4ec2-8b98-207ca94baab9")

    End Sub
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim ox As SySimFWK.OSimDeviceCore = Nothing

        UnBind()

    End Sub
    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        ''' <summary>
        ''' The owner is typed as Out_BL1_T11, so the D handed to the core must be one, or the
        ''' conversion fails when the port is created.
        ''' </summary>
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As NEW_Simulator_LS.SubS_LS_SRPackage.Out_BL1_T11)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
End Class

End Namespace
