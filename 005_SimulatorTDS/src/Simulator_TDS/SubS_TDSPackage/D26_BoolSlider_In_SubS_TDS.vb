' Exposes a BoolSlider control as one Boolean output port, outp, and fans it out to input
' D26in_Con_Variant_A_is_used on every core named SubS_TDS.F1 and every core named SubS_TDS.F4.
' One slider value therefore feeds both groups, and the constructor must have created outp before
' Bind runs.
Namespace Simulator_TDS.SubS_TDSPackage
Public Class D26_BoolSlider_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim c As SySimFWK.OSimDeviceCore = Nothing

        UnBind() ' reinit binding

        For Each c In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1")
            BindPort(c, "outp", "D26in_Con_Variant_A_is_used", ErrList)
        Next

        ' This second group uses the same remote input name, and a core found under neither name
        ' stays unconnected.
        For Each c In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F4")
            BindPort(c, "outp", "D26in_Con_Variant_A_is_used", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("5dfb7df5-62cd-4b38-9efe-1ebd53c6e4e7")
        Dim OutputPort_outp As Object = New OutputPort_outp("outp", Me, D)
        OutputPort_outp.SetStudioId("f54ad6ca-b037-4fa1-8b97-2a79efa9a913")
    End Sub
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As D26)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
