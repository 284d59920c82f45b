' Core for the Out_BL2_D15 LED bulb. The control and the name go to the base core, fixed
' identifiers mark the core and the port, and one Boolean input port "Inp" is created. Bind calls
' UnBind and nothing else.
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class Out_BL2_D15_LedBulb_In_SubS_LS_SR
    Inherits SySimFWK.OSimDeviceCore

    Sub New(N As String, D As PredefinedControls.LedBulb)
        MyBase.New(D, N)
        MyBase.SetStudioId("38ac8718-d94c-4dbd-af46-9e18cdd5c309")
        Dim BindInp As Object = New InputPort_Inp("Inp", Me, D)
        BindInp.SetStudioId("71702539-bddc-4f72-b8a6-380ba0c501c8")

    End Sub
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim ox As SySimFWK.OSimDeviceCore = Nothing

        UnBind()

    End Sub
    Public Class InputPort_Inp
        Inherits SySimFWK.OInputPort(Of Boolean)

        ''' <summary>
        ''' PortOwner needs an Out_BL2_D15; D is converted to it at run time.
        ''' </summary>
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As NEW_Simulator_LS.SubS_LS_SRPackage.Out_BL2_D15)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
End Class

End Namespace
