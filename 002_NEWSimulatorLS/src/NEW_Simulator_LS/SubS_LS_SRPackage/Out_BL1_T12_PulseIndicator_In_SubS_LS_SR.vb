' Core for the Out_BL1_T12 pulse indicator. The constructor builds the base core from the control
' and the name, sets fixed identifiers and creates the PulsedIn input port "inp". Bind clears any
' binding with UnBind.
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class Out_BL1_T12_PulseIndicator_In_SubS_LS_SR
    Inherits SySimFWK.OSimDeviceCore

    Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        MyBase.SetStudioId("b70e3619-7ed3-4796-9397-34f74985bfb1")
        ' Not kept in a field; the control retrieves this port from the core by the name "inp".
        Dim BindInp As Object = New InputPort_inp("inp", Me, D)
        BindInp.SetStudioId("67d1498c-8073-46b7-9f83-47102e626a09")

    End Sub
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim ox As SySimFWK.OSimDeviceCore = Nothing

        UnBind()

    End Sub
    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As NEW_Simulator_LS.SubS_LS_SRPackage.Out_BL1_T12)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
End Class

End Namespace
