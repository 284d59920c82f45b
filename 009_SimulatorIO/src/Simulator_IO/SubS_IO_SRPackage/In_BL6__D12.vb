' Turns a Boolean slider into a simulator device whose Boolean output port, outp, is wired by Bind
' to the D42in_Disturbance_VOC port of each core named SubS_IO_SR.Block72.
Namespace Simulator_IO.SubS_IO_SRPackage
Partial Public Class In_BL6__D12

    Private LastScanTime As TimeSpan

End Class

Public Class In_BL6__D12_BoolSlider_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim CurCore As SySimFWK.OSimDeviceCore = Nothing
        ' UnBind first drops any links from an earlier Bind, so the loop below leaves exactly one
        ' link per Block72 core it finds.
        UnBind()
        For Each CurCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block72")
            BindPort(CurCore, "outp", "D42in_Disturbance_VOC", ErrList)
        Next
    End Sub
    'Out Port
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_BL6__D12)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' The port is built with Me as its core and the slider D as its owner. Its name, outp, is the
    ''' one that Bind looks up.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        SetStudioId("1b8a20ea-a3e2-43ec-9e6a-ba60430e4b56")
        'OutPorts
        Dim OutPort_outp As Object = New OutputPort_outp("outp", Me, D)
        OutPort_outp.SetStudioId("64b15d70-ebd7-42a5-8eb6-51158cf8864d")
    End Sub

End Class
End Namespace
