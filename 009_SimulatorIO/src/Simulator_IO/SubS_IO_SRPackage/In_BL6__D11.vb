' Turns a Boolean slider into a simulator device whose Boolean output port, outp, is wired by Bind
' to the D41in_Disturbance_ROC port of each core named SubS_IO_SR.Block72.
Namespace Simulator_IO.SubS_IO_SRPackage
Partial Public Class In_BL6__D11

    Private LastScanTime As TimeSpan

End Class

Public Class In_BL6__D11_BoolSlider_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim CurCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()
        For Each CurCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block72")
            ' The slider's value flows out through outp to every bound Block72 core. If no such
            ' core exists, the slider drives nothing and this code adds no entry to ErrList.
            BindPort(CurCore, "outp", "D41in_Disturbance_ROC", ErrList)
        Next
    End Sub
    'Out Port
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_BL6__D11)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        SetStudioId("433de9e9-3bf3-4f84-9ba4-af3a912359d7")
        'OutPorts
        Dim OutPort_outp As Object = New OutputPort_outp("outp", Me, D)
        OutPort_outp.SetStudioId("9f4a0882-3ee6-41da-a3ea-85286d6c1b40")
    End Sub

End Class
End Namespace
