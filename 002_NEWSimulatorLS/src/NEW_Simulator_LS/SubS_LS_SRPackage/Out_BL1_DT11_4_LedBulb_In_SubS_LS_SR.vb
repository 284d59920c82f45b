' Simulation core behind the Out_BL1_DT11_4 LED bulb. The constructor passes the control and name
' to the base core, sets a fixed identifier and creates one Boolean input port. Binding does
' nothing beyond calling UnBind.
Namespace NEW_Simulator_LS.SubS_LS_SRPackage

    Public Class Out_BL1_DT11_4_LedBulb_In_SubS_LS_SR
        Inherits SySimFWK.OSimDeviceCore

        Sub New(N As String, D As PredefinedControls.LedBulb)
            MyBase.New(D, N)
            MyBase.SetStudioId("cd8bad75-77d9-4843-bf75-21d962ddad22")
            ' PortOwner is typed as Out_BL1_DT11_4, so D must be that control or the conversion
            ' fails at run time.
            Dim BindInp As Object = New InputPort_Inp("Inp", Me, D)
            BindInp.SetStudioId("71356d6c-9f60-436a-bdce-f94f422b04e8")

        End Sub
        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim ox As SySimFWK.OSimDeviceCore = Nothing

            UnBind()

        End Sub
        Public Class InputPort_Inp
            Inherits SySimFWK.OInputPort(Of Boolean)

            Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As NEW_Simulator_LS.SubS_LS_SRPackage.Out_BL1_DT11_4)
                MyBase.New(N, Core, PortOwner)

            End Sub
        End Class
    End Class
End Namespace
