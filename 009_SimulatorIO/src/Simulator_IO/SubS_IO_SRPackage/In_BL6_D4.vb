' Turns a combo-box input into a simulator device whose String output port, outp, feeds the
' D4in_Con_Channel_Type port on two groups of cores: every core named SubS_IO_SR.Block61 and every
' core named SubS_IO_SR.Block72. Bind builds both sets of links after clearing the old ones.
Namespace Simulator_IO.SubS_IO_SRPackage
Partial Public Class In_BL6_D4

    Private LastScanTime As TimeSpan

End Class

Public Class In_BL6_D4_InputComboBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim CurCore As SySimFWK.OSimDeviceCore = Nothing
        ' One UnBind clears the links from both loops before either loop rebuilds them.
        UnBind()
        For Each CurCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block61")
            BindPort(CurCore, "outp", "D4in_Con_Channel_Type", ErrList)
        Next
        ' The second loop reuses CurCore and the same target port name and ErrList, so one
        ' selection drives the Block61 and Block72 cores alike.
        For Each CurCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block72")
            BindPort(CurCore, "outp", "D4in_Con_Channel_Type", ErrList)
        Next
    End Sub
    'Out Port
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of String)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_BL6_D4)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        MyBase.New(D, N)
        SetStudioId("b9f7fe60-c301-462a-b2e4-6a5b9b8eead7")
        'OutPorts
        Dim OutPort_outp As Object = New OutputPort_outp("outp", Me, D)
        OutPort_outp.SetStudioId("aa5f201f-fa4b-4fa2-b20a-8997335902df")
    End Sub

End Class
End Namespace
