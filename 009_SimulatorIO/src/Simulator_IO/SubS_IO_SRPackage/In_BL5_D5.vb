' Turns an integer-box input into a simulator device whose Integer output port, outp, is wired by
' Bind to the D5in_Con_t_Activation_Delay_ON port of each core named SubS_IO_SR.Block5.
Namespace Simulator_IO.SubS_IO_SRPackage
Partial Public Class In_BL5_D5

    Private LastScanTime As TimeSpan

End Class

Public Class In_BL5_D5_InputIntegerBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim CurCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()
        For Each CurCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block5")
            ' When several cores share the name, the same outp is bound to each of them, so one
            ' entered value feeds them all.
            BindPort(CurCore, "outp", "D5in_Con_t_Activation_Delay_ON", ErrList)
        Next
    End Sub
    'Out Port
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Integer)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_BL5_D5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)
        SetStudioId("510b8a2e-565e-44e2-a47a-a42e2f2e86b1")
        'OutPorts
        Dim OutPort_outp As Object = New OutputPort_outp("outp", Me, D)
        ' OutPort_outp is declared As Object, so this SetStudioId call is resolved late, at run
        ' time, rather than checked at compile time.
        OutPort_outp.SetStudioId("633a78ec-2b39-4515-bd6b-e06ec62046e6")
    End Sub

End Class
End Namespace
