' Simulation core of the Out_BL2_D14 LED bulb, created by that control's GetSimCore. It owns one
' Boolean input port, "Inp", and its Bind only undoes the binding through UnBind.
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class Out_BL2_D14_LedBulb_In_SubS_LS_SR
    Inherits SySimFWK.OSimDeviceCore

    Sub New(N As String, D As PredefinedControls.LedBulb)
        MyBase.New(D, N)
        MyBase.SetStudioId("dcba1470-39b6-4198-aea8-e1cd170155c2")
        ' The name "Inp" must stay equal to the name used in the control's GetInPorts lookup.
        Dim BindInp As Object = New InputPort_Inp("Inp", Me, D)
        BindInp.SetStudioId("fb98a6f6-289a-410f-bb1d-b823883a3252")

    End Sub
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim ox As SySimFWK.OSimDeviceCore = Nothing

        UnBind()

    End Sub
    Public Class InputPort_Inp
        Inherits SySimFWK.OInputPort(Of Boolean)

        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As NEW_Simulator_LS.SubS_LS_SRPackage.Out_BL2_D14)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
End Class

End Namespace
