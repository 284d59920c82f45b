' Exposes a BoolSlider control as one Boolean output port, outp, and broadcasts it to input
' D32in_Critical_Failure_TVPS on every core named SubS_TDS.F1, F4, F6 or F7. Bind calls UnBind
' first and then walks the four names in order, so one slider value reaches all four groups.
Namespace Simulator_TDS.SubS_TDSPackage
Public Class D32_AC_BoolSlider_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim c As SySimFWK.OSimDeviceCore = Nothing

        UnBind() ' reinit binding

        ' Each loop repeats the same remote input name, so adding another target group means
        ' adding one more loop of this shape.
        For Each c In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1")
            BindPort(c, "outp", "D32in_Critical_Failure_TVPS", ErrList)
        Next

        For Each c In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F4")
            BindPort(c, "outp", "D32in_Critical_Failure_TVPS", ErrList)
        Next

        For Each c In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F6")
            BindPort(c, "outp", "D32in_Critical_Failure_TVPS", ErrList)
        Next

        For Each c In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F7")
            BindPort(c, "outp", "D32in_Critical_Failure_TVPS", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("c7fcdd7d-2933-49f7-95bb-9203066fa0f0")
        Dim OutputPort_outp As Object = New OutputPort_outp("outp", Me, D)
        OutputPort_outp.SetStudioId("cbfabe7f-798b-487f-acb3-735ac9474c8e")
    End Sub
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As D32_AC)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
