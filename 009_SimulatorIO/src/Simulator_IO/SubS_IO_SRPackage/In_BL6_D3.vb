Namespace Simulator_IO.SubS_IO_SRPackage
Partial Public Class In_BL6_D3

    ''' <summary>
    ''' Holds a TimeSpan for each In_BL6_D3 instance, visible to every part of this partial class.
    ''' </summary>
    Private LastScanTime As TimeSpan

End Class

''' <summary>
''' Passes the In_BL6_D3 slider state as a Boolean to Block72, setting whether the channel is
''' monitored.
''' </summary>
Public Class In_BL6_D3_BoolSlider_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim CurCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()
        ' Binds to every core named SubS_IO_SR.Block72; if none match, the loop binds nothing and
        ' adds no error here.
        For Each CurCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.Block72")
            ' Links this core's outp port to D8in_Con_Monitored on each match, passing ErrList so
            ' binding problems are reported there.
            BindPort(CurCore, "outp", "D8in_Con_Monitored", ErrList)
        Next
    End Sub
    'Out Port
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_BL6_D3)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        SetStudioId("dc0595c4-ad35-45ca-8dfc-06be422ed082")
        'OutPorts
        Dim OutPort_outp As Object = New OutputPort_outp("outp", Me, D)
        OutPort_outp.SetStudioId("b85871b8-611e-4ca6-be4c-039fc52648d6")
    End Sub

End Class
End Namespace
