Imports Simulator_P.SubS_P_SR_Non_4W_IF_2Package
Namespace Global.Simulator_P
Partial Class SubS_P_SR_Non_4W_IF_2Form
    Inherits PredefinedControls.OFormBase

    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox31 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox32 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox33 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox25 As System.Windows.Forms.GroupBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents GroupBox26 As System.Windows.Forms.GroupBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents GroupBox27 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox28 As System.Windows.Forms.GroupBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents GroupBox29 As System.Windows.Forms.GroupBox
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents GroupBox30 As System.Windows.Forms.GroupBox
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents In_Bl3_d141 As SubS_P_SR_Non_4W_IF_2Package.In_Bl3_d14
    Friend WithEvents In_Bl2_d291 As SubS_P_SR_Non_4W_IF_2Package.In_Bl2_d29
    Friend WithEvents In_Bl2_d281 As SubS_P_SR_Non_4W_IF_2Package.In_Bl2_d28
    Friend WithEvents PM2n_Active1 As SubS_P_SR_Non_4W_IF_2Package.PM2n_Active
    Friend WithEvents PM2_Active1 As SubS_P_SR_Non_4W_IF_2Package.PM2_Active
    Friend WithEvents PM1n_Active1 As SubS_P_SR_Non_4W_IF_2Package.PM1n_Active
    Friend WithEvents In_BL_2_4_d441 As SubS_P_SR_Non_4W_IF_2Package.In_BL_2_4_d44
    Friend WithEvents In_Bl_2_3_d441 As SubS_P_SR_Non_4W_IF_2Package.In_Bl_2_3_d44
    Friend WithEvents In_BL_2_2_d441 As SubS_P_SR_Non_4W_IF_2Package.In_BL_2_2_d44
    Friend WithEvents Out_Bl7_d331 As SubS_P_SR_Non_4W_IF_2Package.Out_Bl7_d33
    Friend WithEvents Out_Bl7_d321 As SubS_P_SR_Non_4W_IF_2Package.Out_Bl7_d32
    Friend WithEvents Out_Bl7_t321 As SubS_P_SR_Non_4W_IF_2Package.Out_Bl7_t32
    Friend WithEvents Out_Bl7_t331 As SubS_P_SR_Non_4W_IF_2Package.Out_Bl7_t33
    Friend WithEvents Out_Bl7_d311 As SubS_P_SR_Non_4W_IF_2Package.Out_Bl7_d31
    Friend WithEvents Out_Bl2_4_d221 As SubS_P_SR_Non_4W_IF_2Package.Out_Bl2_4_d22
    Friend WithEvents Out_Bl2_4_d211 As SubS_P_SR_Non_4W_IF_2Package.Out_Bl2_4_d21
    Friend WithEvents Out_Bl2_2_d221 As SubS_P_SR_Non_4W_IF_2Package.Out_Bl2_2_d22
    Friend WithEvents Out_Bl2_2_d211 As SubS_P_SR_Non_4W_IF_2Package.Out_Bl2_2_d21
    Friend WithEvents Out_Bl2_3_d221 As SubS_P_SR_Non_4W_IF_2Package.Out_Bl2_3_d22
    Friend WithEvents Out_Bl2_3_d211 As SubS_P_SR_Non_4W_IF_2Package.Out_Bl2_3_d21
    Friend WithEvents Out_Bl2_1_d221 As SubS_P_SR_Non_4W_IF_2Package.Out_Bl2_1_d22
    Friend WithEvents Out_Bl2_1_d211 As SubS_P_SR_Non_4W_IF_2Package.Out_Bl2_1_d21
    Friend WithEvents Out_S_SCI_d501 As SubS_P_SR_Non_4W_IF_2Package.Out_S_SCI_d50
    Friend WithEvents Out_S_SCI_T61 As SubS_P_SR_Non_4W_IF_2Package.Out_S_SCI_T6
    Friend WithEvents Out_S_SCI_D601 As SubS_P_SR_Non_4W_IF_2Package.Out_S_SCI_D60
    Friend WithEvents Out_S_SCI_T121 As SubS_P_SR_Non_4W_IF_2Package.Out_S_SCI_T12
    Friend WithEvents Out_S_SCI_T62 As SubS_P_SR_Non_4W_IF_2Package.Out_S_SCI_T46
    Friend WithEvents Out_SCI_T121 As SubS_P_SR_Non_4W_IF_2Package.Out_SCI_T12
    Friend WithEvents Out_SCI_d601 As SubS_P_SR_Non_4W_IF_2Package.Out_SCI_d60
    Friend WithEvents Out_SCI_d501 As SubS_P_SR_Non_4W_IF_2Package.Out_SCI_d50
    Friend WithEvents In_SMI_T101 As SubS_P_SR_Non_4W_IF_2Package.In_SMI_T10
    Friend WithEvents In_SMI_T91 As SubS_P_SR_Non_4W_IF_2Package.In_SMI_T9

End Class
End Namespace
