' Turns an integer-box input into a simulator device whose Integer output port, outp, is wired by
' Bind to the D5in_Con_t_Activation_Delay_ON port of each core named SubS_IO_SR.Block61.
Namespace Simulator_IO.SubS_IO_SRPackage
Partial Public Class In_BL6_D5

    Private LastScanTime As TimeSpan

End Class

Public Class In_BL6_D5_InputIntegerBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim CurCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()
        ' If no core has this name, the loop body never runs and outp is left unconnected.
        For Each CurCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block61")
            BindPort(CurCore, "outp", "D5in_Con_t_Activation_Delay_ON", ErrList)
        Next
    End Sub
    'Out Port
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Integer)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_BL6_D5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        ' The base constructor takes the control first and the name second, the reverse of this
        ' constructor's parameter order.
        MyBase.New(D, N)
        SetStudioId("afa54329-773c-4ca4-8965-b29b959873b2")
        'OutPorts
        Dim OutPort_outp As Object = New OutputPort_outp("outp", Me, D)
        OutPort_outp.SetStudioId("0281c3eb-92f9-4954-8bc5-b9982bc9e4bd")
    End Sub

End Class
End Namespace
