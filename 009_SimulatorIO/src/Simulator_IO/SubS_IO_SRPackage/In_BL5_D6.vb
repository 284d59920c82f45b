' Turns an integer-box input into a simulator device whose Integer output port, outp, is wired by
' Bind to the D6in_Con_t_Activation_Delay_OFF port of each core named SubS_IO_SR.Block5.
Namespace Simulator_IO.SubS_IO_SRPackage
Partial Public Class In_BL5_D6

    Private LastScanTime As TimeSpan

End Class

Public Class In_BL5_D6_InputIntegerBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim CurCore As SySimFWK.OSimDeviceCore = Nothing
        ' Clearing old links before the loop means each call to Bind rebuilds the connections from
        ' scratch.
        UnBind()
        For Each CurCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block5")
            BindPort(CurCore, "outp", "D6in_Con_t_Activation_Delay_OFF", ErrList)
        Next
    End Sub
    'Out Port
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Integer)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_BL5_D6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' The name given to the port here, outp, must equal the second argument of BindPort in Bind,
    ''' or the lookup there will not reach this port.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)
        SetStudioId("cbc64ac8-ed73-474c-bacc-e7bf19edbaca")
        'OutPorts
        Dim OutPort_outp As Object = New OutputPort_outp("outp", Me, D)
        OutPort_outp.SetStudioId("d8a4f0be-9a21-4637-a206-6df83d936dad")
    End Sub

End Class
End Namespace
