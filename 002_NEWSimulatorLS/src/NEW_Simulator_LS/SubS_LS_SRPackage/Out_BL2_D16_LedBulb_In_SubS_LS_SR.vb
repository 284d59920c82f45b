' Simulation core for an Out_BL2_D16 LED bulb, built with the control and its name and holding one
' Boolean input port "Inp". Bind resets the binding through UnBind and records nothing in ErrList.
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class Out_BL2_D16_LedBulb_In_SubS_LS_SR
    Inherits SySimFWK.OSimDeviceCore

    Sub New(N As String, D As PredefinedControls.LedBulb)
        MyBase.New(D, N)
        MyBase.SetStudioId("8b27019a-2204-4af5-8678-32797dc4fe95")
        ' Created after the base core exists, since it receives Me as its core.
        Dim BindInp As Object = New InputPort_Inp("Inp", Me, D)
        BindInp.SetStudioId("7e4c594d-c5b0-4a2b-bbb8-ed2e18293617")

    End Sub
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim ox As SySimFWK.OSimDeviceCore = Nothing

        UnBind()

    End Sub
    Public Class InputPort_Inp
        Inherits SySimFWK.OInputPort(Of Boolean)

        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As NEW_Simulator_LS.SubS_LS_SRPackage.Out_BL2_D16)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
End Class

End Namespace
