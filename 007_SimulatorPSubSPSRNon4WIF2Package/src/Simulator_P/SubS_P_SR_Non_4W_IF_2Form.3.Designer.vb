Imports Simulator_P.SubS_P_SR_Non_4W_IF_2Package
Namespace Global.Simulator_P
Partial Public Class SubS_P_SR_Non_4W_IF_2Form
    Inherits PredefinedControls.OFormBase

    Friend WithEvents In_SMI_T81 As SubS_P_SR_Non_4W_IF_2Package.In_SMI_T8
    Friend WithEvents In_SMI_T71 As SubS_P_SR_Non_4W_IF_2Package.In_SMI_T7
    Friend WithEvents In_EST_D201 As SubS_P_SR_Non_4W_IF_2Package.In_EST_D20
    Friend WithEvents Out_EST_d521 As SubS_P_SR_Non_4W_IF_2Package.Out_EST_d52
    Friend WithEvents Out_EST_d511 As SubS_P_SR_Non_4W_IF_2Package.Out_EST_d51
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents HilfStatus_Update_Completed1 As SubS_P_SR_Non_4W_IF_2Package.HilfStatus_Update_Completed
    Friend WithEvents In_SCI_T101 As SubS_P_SR_Non_4W_IF_2Package.In_SCI_T10
    Friend WithEvents In_SCI_T51 As SubS_P_SR_Non_4W_IF_2Package.In_SCI_T5
    Friend WithEvents In_EST_T71 As SubS_P_SR_Non_4W_IF_2Package.In_EST_T7
    Friend WithEvents In_EST_T51 As SubS_P_SR_Non_4W_IF_2Package.In_EST_T5
    Friend WithEvents In_EST_T41 As SubS_P_SR_Non_4W_IF_2Package.In_EST_T4
    Friend WithEvents In_EST_T31 As SubS_P_SR_Non_4W_IF_2Package.In_EST_T3
    Friend WithEvents In_EST_T21 As SubS_P_SR_Non_4W_IF_2Package.In_EST_T2
    Friend WithEvents In_EST_T11 As SubS_P_SR_Non_4W_IF_2Package.In_EST_T1
    Friend WithEvents In_EST_D211 As SubS_P_SR_Non_4W_IF_2Package.In_EST_D21
    Friend WithEvents In_SCI_T221 As SubS_P_SR_Non_4W_IF_2Package.In_SCI_T22
    Friend WithEvents In_SCI_T211 As SubS_P_SR_Non_4W_IF_2Package.In_SCI_T21
    Friend WithEvents In_SCI_T201 As SubS_P_SR_Non_4W_IF_2Package.In_SCI_T20
    Friend WithEvents In_SCI_D41 As SubS_P_SR_Non_4W_IF_2Package.In_SCI_D4
    Friend WithEvents In_SCI_D31 As SubS_P_SR_Non_4W_IF_2Package.In_SCI_D3
    Friend WithEvents In_S_SCI_T491 As SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_T49
    Friend WithEvents In_S_SCI_T481 As SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_T48
    Friend WithEvents In_S_SCI_T451 As SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_T45
    Friend WithEvents In_S_SCI_T441 As SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_T44
    Friend WithEvents In_S_SCI_T221 As SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_T22
    Friend WithEvents In_S_SCI_T211 As SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_T21
    Friend WithEvents In_S_SCI_T201 As SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_T20
    Friend WithEvents In_S_SCI_D391 As SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_D39
    Friend WithEvents In_S_SCI_D41 As SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_D4
    Friend WithEvents In_S_SCI_D31 As SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_D3
    Friend WithEvents In_S_SCI_D21 As SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_D2
    Friend WithEvents In_S_SCI_T471 As SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_T47
    Friend WithEvents In_Bl7_d301 As SubS_P_SR_Non_4W_IF_2Package.In_Bl7_d30
    Friend WithEvents In_Bl7_t301 As SubS_P_SR_Non_4W_IF_2Package.In_Bl7_t30
    Friend WithEvents In_Bl3_d10_PM2n1 As SubS_P_SR_Non_4W_IF_2Package.In_Bl3_d10_PM2n
    Friend WithEvents In_Bl3_d10_PM1n1 As SubS_P_SR_Non_4W_IF_2Package.In_Bl3_d10_PM1n
    Friend WithEvents In_Bl3_d10_PM21 As SubS_P_SR_Non_4W_IF_2Package.In_Bl3_d10_PM2
    Friend WithEvents In_Bl3_d10_PM11 As SubS_P_SR_Non_4W_IF_2Package.In_Bl3_d10_PM1
    Friend WithEvents In_Bl5_d19_PM2n1 As SubS_P_SR_Non_4W_IF_2Package.In_Bl5_d19_PM2n
    Friend WithEvents In_Bl5_d19_PM1n1 As SubS_P_SR_Non_4W_IF_2Package.In_Bl5_d19_PM1n
    Friend WithEvents In_Bl5_d19_PM21 As SubS_P_SR_Non_4W_IF_2Package.In_Bl5_d19_PM2
    Friend WithEvents In_Bl5_d19_PM11 As SubS_P_SR_Non_4W_IF_2Package.In_Bl5_d19_PM1
    Friend WithEvents In_BL5_d181 As SubS_P_SR_Non_4W_IF_2Package.In_BL5_d18
    Friend WithEvents SySimControlBar_SubS_P_SR_Non_4W_IF_21 As SubS_P_SR_Non_4W_IF_2Package.SySimControlBar_SubS_P_SR_Non_4W_IF_2
    Friend WithEvents TextBox37 As System.Windows.Forms.TextBox
    Friend WithEvents Con_Individual_Drive1 As SubS_P_SR_Non_4W_IF_2Package.Con_Individual_Drive
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DxXin_Con_Observe_Ability_To_Move1 As SubS_P_SR_Non_4W_IF_2Package.DXXin_Con_Observe_Ability_To_Move
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents T30in_Movement_Failed1 As SubS_P_SR_Non_4W_IF_2Package.t30in_Movement_Failed

    Public Sub New()
        InitializeComponent()
        TheToolTip = New System.Windows.Forms.ToolTip()
        SimMaster = New SubS_P_SR_Non_4W_IF_2Package.SubS_P_SR_Non_4W_IF_2SimMaster(Me)
        SimMaster.Build()
        SimMaster.CompleteBuild()
        SimMaster.Bind()
        SimMaster.Check()
        MyBase.ApplyStyles("SubS_P_SR_Non_4W_IF_2")
    End Sub

    Public Function GetTheToolTip() As System.Windows.Forms.ToolTip
        Return TheToolTip
    End Function
End Class
End Namespace
