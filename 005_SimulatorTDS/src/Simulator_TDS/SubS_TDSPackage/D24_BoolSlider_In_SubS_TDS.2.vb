' Exposes a BoolSlider control as one Boolean output port, outp, and at bind time wires it to
' input D24in_Con_Use_DRFC on each simulation core named SubS_TDS.F3. The constructor creates
' outp, which Bind later refers to by that name.
Namespace Simulator_TDS.SubS_TDSPackage
Public Class D24_BoolSlider_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim c As SySimFWK.OSimDeviceCore = Nothing

        UnBind() ' reinit binding

        ' When no core matches, outp stays unbound; when several match, each one gets the link.
        For Each c In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F3")
            BindPort(c, "outp", "D24in_Con_Use_DRFC", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("95c33a25-1dcd-496a-b4ea-52d64d3cc6e8")
        Dim OutputPort_outp As Object = New OutputPort_outp("outp", Me, D)
        OutputPort_outp.SetStudioId("6cb21c6f-65b0-467f-8672-e3442c34f0dd")
    End Sub
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As D24)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
