' Turns a combo-box input into a simulator device with one String output port, outp, which Bind
' wires to the D4in_Con_Channel_Type port of each core named SubS_IO_SR.Block5. The constructor
' creates that port, and Bind connects it.
Namespace Simulator_IO.SubS_IO_SRPackage
Partial Public Class In_BL5_D4

    Private LastScanTime As TimeSpan

End Class

Public Class In_BL5_D4_InputComboBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim CurCore As SySimFWK.OSimDeviceCore = Nothing
        ' UnBind runs first, so a repeated Bind starts with no earlier links. If no core has the
        ' name, the loop body never runs and outp stays unconnected, with nothing added to ErrList
        ' here.
        UnBind()
        For Each CurCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block5")
            BindPort(CurCore, "outp", "D4in_Con_Channel_Type", ErrList)
        Next
    End Sub
    'Out Port
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of String)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_BL5_D4)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Sub New(N As String, D As Simulator_IO.SubS_IO_SRPackage.In_BL5_D4)
        MyBase.New(D, N)
        SetStudioId("27a3731c-78e2-48c8-a79f-142a7cbb7eb2")
        'OutPorts
        Dim OutPort_outp As OutputPort_outp = New OutputPort_outp("outp", Me, D)
        OutPort_outp.SetStudioId("d9d22eeb-8b35-4491-a6e6-0ffe276e9cb0")
    End Sub

End Class
End Namespace
