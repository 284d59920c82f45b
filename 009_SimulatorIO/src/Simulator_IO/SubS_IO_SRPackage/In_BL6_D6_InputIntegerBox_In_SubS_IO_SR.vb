' Turns an integer-box input into a simulator device whose Integer output port, outp, is wired by
' Bind to the D6in_Con_t_Activation_Delay_OFF port of each core named SubS_IO_SR.Block61.
Namespace Simulator_IO.SubS_IO_SRPackage

Public Class In_BL6_D6_InputIntegerBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim CurCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()
        ' Only cores under the name SubS_IO_SR.Block61 are bound here. Block72 cores, which the
        ' BL6 combo box also reaches, are not.
        For Each CurCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block61")
            BindPort(CurCore, "outp", "D6in_Con_t_Activation_Delay_OFF", ErrList)
        Next
    End Sub
    'Out Port
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Integer)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_BL6_D6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)
        SetStudioId("42fe0021-ffe4-4bc5-90f9-7f4163b210f5")
        'OutPorts
        Dim OutPort_outp As Object = New OutputPort_outp("outp", Me, D)
        OutPort_outp.SetStudioId("0cbe7e67-fc48-4b07-b937-cc0590446891")
    End Sub

End Class
End Namespace
