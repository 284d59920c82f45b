' Core for the Out_BL2_D13 LED bulb, with one Boolean input port "Inp". The constructor's order
' (base core, identifier, port) gives the port an existing core to attach to. Bind only calls
' UnBind.
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class Out_BL2_D13_LedBulb_In_SubS_LS_SR
    Inherits SySimFWK.OSimDeviceCore

    Sub New(N As String, D As PredefinedControls.LedBulb)
        MyBase.New(D, N)
        MyBase.SetStudioId("08c79045-e6a9-46e7-a539-f4d11301ba73")
        Dim BindInp As Object = New InputPort_Inp("Inp", Me, D)
        BindInp.SetStudioId("36b5ca6a-fa27-4bf3-9b97-de9eebf65f7f")

    End Sub
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim ox As SySimFWK.OSimDeviceCore = Nothing

        UnBind()

    End Sub
    Public Class InputPort_Inp
        Inherits SySimFWK.OInputPort(Of Boolean)

        ''' <summary>
        ''' D must be an Out_BL2_D13, or this conversion fails at run time.
        ''' </summary>
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As NEW_Simulator_LS.SubS_LS_SRPackage.Out_BL2_D13)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class
End Class

End Namespace
