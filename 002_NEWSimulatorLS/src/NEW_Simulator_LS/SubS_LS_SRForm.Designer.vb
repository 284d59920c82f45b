Namespace NEW_Simulator_LS
Partial Class SubS_LS_SRForm
    Inherits PredefinedControls.OFormBase

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.In_BL3_D71 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_BL3_D7()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.In_BL7_D211 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_BL7_D21()
        Me.In_BL3_Config1 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_BL3_Config()
        Me.In_BL1_D301 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_BL1_D30()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.In_SMI_T101 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_SMI_T10()
        Me.In_SMI_T91 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_SMI_T9()
        Me.In_SMI_T81 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_SMI_T8()
        Me.In_SMI_T71 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_SMI_T7()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.In_EST_D201 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_EST_D20()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.T49in_Enable_Or_Connect_PDI_EfeS1 = New NEW_Simulator_LS.SubS_LS_SRPackage.T49in_Enable_Or_Connect_PDI_EfeS()
        Me.T48in_Disable_Or_Disconnect_PDI_EfeS1 = New NEW_Simulator_LS.SubS_LS_SRPackage.T48in_Disable_Or_Disconnect_PDI_EfeS()
        Me.T45in_Reset_Severe_Error1 = New NEW_Simulator_LS.SubS_LS_SRPackage.T45in_Reset_Severe_Error()
        Me.T44in_Initiate_Maintenance1 = New NEW_Simulator_LS.SubS_LS_SRPackage.T44in_Initiate_Maintenance()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.In_S_SCI_T221 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_S_SCI_T22()
        Me.In_S_SCI_T211 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_S_SCI_T21()
        Me.In_S_SCI_T201 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_S_SCI_T20()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.T47in_Con_Other_PDI_Version_Available1 = New NEW_Simulator_LS.SubS_LS_SRPackage.T47in_Con_Other_PDI_Version_Available()
        Me.D39in_Con_Last_PDI_Version1 = New NEW_Simulator_LS.SubS_LS_SRPackage.D39in_Con_Last_PDI_Version()
        Me.In_S_SCI_D41 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_S_SCI_D4()
        Me.In_S_SCI_D31 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_S_SCI_D3()
        Me.In_S_SCI_D21 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_S_SCI_D2()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.In_EST_D441 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_EST_D44()
        Me.In_EST_T71 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_EST_T7()
        Me.In_BL3_T51 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_BL3_T5()
        Me.In_EST_T41 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_EST_T4()
        Me.In_EST_T31 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_EST_T3()
        Me.In_EST_T21 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_EST_T2()
        Me.In_EST_T11 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_EST_T1()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.In_SCI_T224 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_SCI_T22()
        Me.In_SCI_T214 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_SCI_T21()
        Me.In_SCI_T204 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_SCI_T20()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.In_SCI_D41 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_SCI_D4()
        Me.In_SCI_D31 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_SCI_D3()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.In_S_SCI_D231 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_S_SCI_D23()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.In_EST_T101 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_EST_T10()
        Me.In_SCI_T51 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_SCI_T5()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.T25in_Luminosity1 = New NEW_Simulator_LS.SubS_LS_SRPackage.t25in_Luminosity()
        Me.T23in_Signal_Aspect1 = New NEW_Simulator_LS.SubS_LS_SRPackage.t23in_Signal_Aspect()
        Me.In_S_SCI_DT61 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_S_SCI_DT6()
        Me.In_S_SCI_DT5_21 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_S_SCI_DT5_2()
        Me.In_S_SCI_DT5_11 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_S_SCI_DT5_1()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.In_BL3_D61 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_BL3_D6()
        Me.In_BL3_D41 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_BL3_D4()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.In_BL2_D91 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_BL2_D9()
        Me.In_BL2_D81 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_BL2_D8()
        Me.In_BL2_D71 = New NEW_Simulator_LS.SubS_LS_SRPackage.In_BL2_D7()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.D9out_Set_Luminosity1 = New NEW_Simulator_LS.SubS_LS_SRPackage.D9out_Set_Luminosity()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.D9out_Set_Intentionally1 = New NEW_Simulator_LS.SubS_LS_SRPackage.D9out_Set_Intentionally()
        Me.D9out_Set_Signal1 = New NEW_Simulator_LS.SubS_LS_SRPackage.D9out_Set_Signal()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.Out_BL4_DT81 = New NEW_Simulator_LS.SubS_LS_SRPackage.Out_BL4_DT8()
        Me.Out_BL4_DT7_21 = New NEW_Simulator_LS.SubS_LS_SRPackage.Out_BL4_DT7_2()
        Me.Out_BL4_DT7_11 = New NEW_Simulator_LS.SubS_LS_SRPackage.Out_BL4_DT7_1()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Out_BL3_T81 = New NEW_Simulator_LS.SubS_LS_SRPackage.Out_BL3_T8()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.Out_SCI_D101 = New NEW_Simulator_LS.SubS_LS_SRPackage.Out_SCI_D10()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.D52out_EST_EfeS_init_SubState1 = New NEW_Simulator_LS.SubS_LS_SRPackage.d52out_EST_EfeS_init_SubState()
        Me.Out_EST_D181 = New NEW_Simulator_LS.SubS_LS_SRPackage.Out_EST_D18()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Out_SCI_T121 = New NEW_Simulator_LS.SubS_LS_SRPackage.Out_SCI_T12()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Out_S_SCI_D501 = New NEW_Simulator_LS.SubS_LS_SRPackage.Out_S_SCI_D50()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.D60out_PDI_Impermissible_Reason1 = New NEW_Simulator_LS.SubS_LS_SRPackage.D60out_PDI_Impermissible_Reason()
        Me.T46out_Con_Other_PDI_Version_Request1 = New NEW_Simulator_LS.SubS_LS_SRPackage.T46out_Con_Other_PDI_Version_Request()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Out_S_SCI_T121 = New NEW_Simulator_LS.SubS_LS_SRPackage.Out_S_SCI_T12()
        Me.Out_S_SCI_T61 = New NEW_Simulator_LS.SubS_LS_SRPackage.Out_S_SCI_T6()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.SySimControlBar_SubS_LS_SR1 = New NEW_Simulator_LS.SubS_LS_SRPackage.SySimControlBar_SubS_LS_SR()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.In_BL3_D71, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.In_BL7_D211, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.In_BL3_Config1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.In_BL1_D301, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage9.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.In_EST_D201, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.D39in_Con_Last_PDI_Version1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.In_S_SCI_D231, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox18.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        CType(Me.In_S_SCI_DT5_21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.In_BL3_D61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.In_BL3_D41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.In_BL2_D91, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.In_BL2_D81, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.In_BL2_D71, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage10.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        CType(Me.D9out_Set_Intentionally1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox19.SuspendLayout()
        CType(Me.Out_BL3_T81, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.Out_SCI_T121, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        CType(Me.T46out_Con_Other_PDI_Version_Request1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox15.SuspendLayout()
        CType(Me.Out_S_SCI_T121, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Out_S_SCI_T61, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Location = New System.Drawing.Point(5, 5)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(670, 643)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.Label37)
        Me.TabPage1.Controls.Add(Me.In_BL3_D71)
        Me.TabPage1.Controls.Add(Me.Label65)
        Me.TabPage1.Controls.Add(Me.In_BL7_D211)
        Me.TabPage1.Controls.Add(Me.In_BL3_Config1)
        Me.TabPage1.Controls.Add(Me.In_BL1_D301)
        Me.TabPage1.Controls.Add(Me.Label69)
        Me.TabPage1.Controls.Add(Me.Label67)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(662, 617)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Configuration"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(70, 192)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(213, 13)
        Me.Label37.TabIndex = 153
        Me.Label37.Text = "D16in_Con_Luminosity_Set_Unchangeable"
        '
        'In_BL3_D71
        '
        Me.In_BL3_D71.Location = New System.Drawing.Point(15, 176)
        Me.In_BL3_D71.Maximum = 1
        Me.In_BL3_D71.Name = "In_BL3_D71"
        Me.In_BL3_D71.Size = New System.Drawing.Size(40, 45)
        Me.In_BL3_D71.SySimTooltip = "In_BL3_D7:BoolSlider"
        Me.In_BL3_D71.TabIndex = 152
        Me.In_BL3_D71.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(70, 141)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(192, 13)
        Me.Label65.TabIndex = 26
        Me.Label65.Text = "D10in_Con_Downgrade_Most_Restrict"
        '
        'In_BL7_D211
        '
        Me.In_BL7_D211.Location = New System.Drawing.Point(15, 125)
        Me.In_BL7_D211.Maximum = 1
        Me.In_BL7_D211.Name = "In_BL7_D211"
        Me.In_BL7_D211.Size = New System.Drawing.Size(40, 45)
        Me.In_BL7_D211.SySimTooltip = "In_BL7_D21:BoolSlider"
        Me.In_BL7_D211.TabIndex = 25
        Me.In_BL7_D211.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'In_BL3_Config1
        '
        Me.In_BL3_Config1.Location = New System.Drawing.Point(15, 19)
        Me.In_BL3_Config1.Maximum = 1
        Me.In_BL3_Config1.Name = "In_BL3_Config1"
        Me.In_BL3_Config1.Size = New System.Drawing.Size(40, 45)
        Me.In_BL3_Config1.SySimTooltip = "In_BL3_Config:BoolSlider"
        Me.In_BL3_Config1.TabIndex = 24
        Me.In_BL3_Config1.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'In_BL1_D301
        '
        Me.In_BL1_D301.Location = New System.Drawing.Point(15, 72)
        Me.In_BL1_D301.Maximum = 1
        Me.In_BL1_D301.Name = "In_BL1_D301"
        Me.In_BL1_D301.Size = New System.Drawing.Size(40, 45)
        Me.In_BL1_D301.SySimTooltip = "In_BL1_D30:BoolSlider"
        Me.In_BL1_D301.TabIndex = 23
        Me.In_BL1_D301.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(70, 88)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(145, 13)
        Me.Label69.TabIndex = 20
        Me.Label69.Text = "D4in_Con_Intentionally_Dark"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(70, 35)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(255, 13)
        Me.Label67.TabIndex = 18
        Me.Label67.Text = "D2in_Con_Luminosity (FALSE = Night, TRUE = Day)"
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage9.Controls.Add(Me.GroupBox17)
        Me.TabPage9.Controls.Add(Me.GroupBox12)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(662, 617)
        Me.TabPage9.TabIndex = 3
        Me.TabPage9.Text = "Input SMI Field Element"
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.In_SMI_T101)
        Me.GroupBox17.Controls.Add(Me.In_SMI_T91)
        Me.GroupBox17.Controls.Add(Me.In_SMI_T81)
        Me.GroupBox17.Controls.Add(Me.In_SMI_T71)
        Me.GroupBox17.Controls.Add(Me.Label29)
        Me.GroupBox17.Controls.Add(Me.Label28)
        Me.GroupBox17.Controls.Add(Me.Label25)
        Me.GroupBox17.Controls.Add(Me.Label24)
        Me.GroupBox17.Location = New System.Drawing.Point(5, 211)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(651, 209)
        Me.GroupBox17.TabIndex = 1
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Internal Events - SubS_MDM (SMI-LS)"
        '
        'In_SMI_T101
        '
        Me.In_SMI_T101.Location = New System.Drawing.Point(6, 100)
        Me.In_SMI_T101.Name = "In_SMI_T101"
        Me.In_SMI_T101.Size = New System.Drawing.Size(50, 23)
        Me.In_SMI_T101.SySimTooltip = "In_SMI_T10:PulseButton"
        Me.In_SMI_T101.TabIndex = 33
        Me.In_SMI_T101.Text = "SMI 4"
        Me.In_SMI_T101.UseVisualStyleBackColor = True
        '
        'In_SMI_T91
        '
        Me.In_SMI_T91.Location = New System.Drawing.Point(6, 73)
        Me.In_SMI_T91.Name = "In_SMI_T91"
        Me.In_SMI_T91.Size = New System.Drawing.Size(50, 23)
        Me.In_SMI_T91.SySimTooltip = "In_SMI_T9:PulseButton"
        Me.In_SMI_T91.TabIndex = 32
        Me.In_SMI_T91.Text = "SMI 3"
        Me.In_SMI_T91.UseVisualStyleBackColor = True
        '
        'In_SMI_T81
        '
        Me.In_SMI_T81.Location = New System.Drawing.Point(6, 19)
        Me.In_SMI_T81.Name = "In_SMI_T81"
        Me.In_SMI_T81.Size = New System.Drawing.Size(50, 23)
        Me.In_SMI_T81.SySimTooltip = "In_SMI_T8:PulseButton"
        Me.In_SMI_T81.TabIndex = 31
        Me.In_SMI_T81.Text = "SMI 1"
        Me.In_SMI_T81.UseVisualStyleBackColor = True
        '
        'In_SMI_T71
        '
        Me.In_SMI_T71.Location = New System.Drawing.Point(6, 44)
        Me.In_SMI_T71.Name = "In_SMI_T71"
        Me.In_SMI_T71.Size = New System.Drawing.Size(50, 23)
        Me.In_SMI_T71.SySimTooltip = "In_SMI_T7:PulseButton"
        Me.In_SMI_T71.TabIndex = 30
        Me.In_SMI_T71.Text = "SMI 2"
        Me.In_SMI_T71.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(73, 105)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(118, 13)
        Me.Label29.TabIndex = 26
        Me.Label29.Text = "MDM_Triggered_Reset"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(73, 78)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(91, 13)
        Me.Label28.TabIndex = 25
        Me.Label28.Text = "Reboot_Required"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(73, 24)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(166, 13)
        Me.Label25.TabIndex = 24
        Me.Label25.Text = "MDM_Maintenance_Commanded"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(73, 49)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(116, 13)
        Me.Label24.TabIndex = 23
        Me.Label24.Text = "Data_Update_Finished"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.In_EST_D201)
        Me.GroupBox12.Controls.Add(Me.Label1)
        Me.GroupBox12.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(651, 202)
        Me.GroupBox12.TabIndex = 0
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Configuration - SubS_MDM (SMI-LS)"
        '
        'In_EST_D201
        '
        Me.In_EST_D201.Location = New System.Drawing.Point(6, 18)
        Me.In_EST_D201.Maximum = 1
        Me.In_EST_D201.Name = "In_EST_D201"
        Me.In_EST_D201.Size = New System.Drawing.Size(40, 45)
        Me.In_EST_D201.SySimTooltip = "In_EST_D20:BoolSlider"
        Me.In_EST_D201.TabIndex = 24
        Me.In_EST_D201.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(61, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "D20_Con_MDM_Used"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.GroupBox8)
        Me.TabPage2.Controls.Add(Me.GroupBox18)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(662, 617)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Input EST Field Element | Input SCI"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(282, 549)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(323, 65)
        Me.Label13.TabIndex = 43
        Me.Label13.Text = "To setup the EfeS into OPERATIONAL press the following buttons:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "T1in_Power_On_Detected" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "T4in_Booted" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "T5in_SCP_Connection_Established" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "T49in_Enable_Or_Connect_PDI_EfeS"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.GroupBox7)
        Me.GroupBox1.Controls.Add(Me.GroupBox28)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(268, 456)
        Me.GroupBox1.TabIndex = 40
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Subsystem - Electronic Interlocking (Primary)"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.T49in_Enable_Or_Connect_PDI_EfeS1)
        Me.GroupBox7.Controls.Add(Me.T48in_Disable_Or_Disconnect_PDI_EfeS1)
        Me.GroupBox7.Controls.Add(Me.T45in_Reset_Severe_Error1)
        Me.GroupBox7.Controls.Add(Me.T44in_Initiate_Maintenance1)
        Me.GroupBox7.Controls.Add(Me.Label2)
        Me.GroupBox7.Controls.Add(Me.Label3)
        Me.GroupBox7.Controls.Add(Me.Label42)
        Me.GroupBox7.Controls.Add(Me.Label4)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 299)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(261, 140)
        Me.GroupBox7.TabIndex = 40
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Internal Events (S_SCI_EfeS_Prim)"
        '
        'T49in_Enable_Or_Connect_PDI_EfeS1
        '
        Me.T49in_Enable_Or_Connect_PDI_EfeS1.Location = New System.Drawing.Point(6, 109)
        Me.T49in_Enable_Or_Connect_PDI_EfeS1.Name = "T49in_Enable_Or_Connect_PDI_EfeS1"
        Me.T49in_Enable_Or_Connect_PDI_EfeS1.Size = New System.Drawing.Size(50, 23)
        Me.T49in_Enable_Or_Connect_PDI_EfeS1.SySimTooltip = "T49in_Enable_Or_Connect_PDI_EfeS:PulseButton"
        Me.T49in_Enable_Or_Connect_PDI_EfeS1.TabIndex = 31
        Me.T49in_Enable_Or_Connect_PDI_EfeS1.Text = "T49"
        Me.T49in_Enable_Or_Connect_PDI_EfeS1.UseVisualStyleBackColor = True
        '
        'T48in_Disable_Or_Disconnect_PDI_EfeS1
        '
        Me.T48in_Disable_Or_Disconnect_PDI_EfeS1.Location = New System.Drawing.Point(6, 78)
        Me.T48in_Disable_Or_Disconnect_PDI_EfeS1.Name = "T48in_Disable_Or_Disconnect_PDI_EfeS1"
        Me.T48in_Disable_Or_Disconnect_PDI_EfeS1.Size = New System.Drawing.Size(50, 23)
        Me.T48in_Disable_Or_Disconnect_PDI_EfeS1.SySimTooltip = "T48in_Disable_Or_Disconnect_PDI_EfeS:PulseButton"
        Me.T48in_Disable_Or_Disconnect_PDI_EfeS1.TabIndex = 30
        Me.T48in_Disable_Or_Disconnect_PDI_EfeS1.Text = "T48"
        Me.T48in_Disable_Or_Disconnect_PDI_EfeS1.UseVisualStyleBackColor = True
        '
        'T45in_Reset_Severe_Error1
        '
        Me.T45in_Reset_Severe_Error1.Location = New System.Drawing.Point(6, 49)
        Me.T45in_Reset_Severe_Error1.Name = "T45in_Reset_Severe_Error1"
        Me.T45in_Reset_Severe_Error1.Size = New System.Drawing.Size(50, 23)
        Me.T45in_Reset_Severe_Error1.SySimTooltip = "T45in_Reset_Severe_Error:PulseButton"
        Me.T45in_Reset_Severe_Error1.TabIndex = 29
        Me.T45in_Reset_Severe_Error1.Text = "T45"
        Me.T45in_Reset_Severe_Error1.UseVisualStyleBackColor = True
        '
        'T44in_Initiate_Maintenance1
        '
        Me.T44in_Initiate_Maintenance1.Location = New System.Drawing.Point(6, 20)
        Me.T44in_Initiate_Maintenance1.Name = "T44in_Initiate_Maintenance1"
        Me.T44in_Initiate_Maintenance1.Size = New System.Drawing.Size(50, 23)
        Me.T44in_Initiate_Maintenance1.SySimTooltip = "T44in_Initiate_Maintenance:PulseButton"
        Me.T44in_Initiate_Maintenance1.TabIndex = 28
        Me.T44in_Initiate_Maintenance1.Text = "T44"
        Me.T44in_Initiate_Maintenance1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(54, 113)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(189, 13)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "T49in_Enable_Or_Connect_PDI_EfeS"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(54, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(205, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "T48in_Disable_Or_Disconnect_PDI_EfeS"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(54, 54)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(136, 13)
        Me.Label42.TabIndex = 23
        Me.Label42.Text = "T45in_Reset_Severe_Error"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(54, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(139, 13)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "T44in_Initiate_Maintenance"
        '
        'GroupBox28
        '
        Me.GroupBox28.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox28.Controls.Add(Me.In_S_SCI_T221)
        Me.GroupBox28.Controls.Add(Me.In_S_SCI_T211)
        Me.GroupBox28.Controls.Add(Me.In_S_SCI_T201)
        Me.GroupBox28.Controls.Add(Me.Label109)
        Me.GroupBox28.Controls.Add(Me.Label111)
        Me.GroupBox28.Controls.Add(Me.Label112)
        Me.GroupBox28.Location = New System.Drawing.Point(6, 193)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(262, 100)
        Me.GroupBox28.TabIndex = 39
        Me.GroupBox28.TabStop = False
        Me.GroupBox28.Text = "Internal Error Events (SAP_SubS_EIL)"
        '
        'In_S_SCI_T221
        '
        Me.In_S_SCI_T221.Location = New System.Drawing.Point(6, 65)
        Me.In_S_SCI_T221.Name = "In_S_SCI_T221"
        Me.In_S_SCI_T221.Size = New System.Drawing.Size(50, 23)
        Me.In_S_SCI_T221.SySimTooltip = "In_S_SCI_T22:PulseButton"
        Me.In_S_SCI_T221.TabIndex = 23
        Me.In_S_SCI_T221.Text = "T22"
        Me.In_S_SCI_T221.UseVisualStyleBackColor = True
        '
        'In_S_SCI_T211
        '
        Me.In_S_SCI_T211.Location = New System.Drawing.Point(6, 42)
        Me.In_S_SCI_T211.Name = "In_S_SCI_T211"
        Me.In_S_SCI_T211.Size = New System.Drawing.Size(50, 23)
        Me.In_S_SCI_T211.SySimTooltip = "In_S_SCI_T21:PulseButton"
        Me.In_S_SCI_T211.TabIndex = 22
        Me.In_S_SCI_T211.Text = "T21"
        Me.In_S_SCI_T211.UseVisualStyleBackColor = True
        '
        'In_S_SCI_T201
        '
        Me.In_S_SCI_T201.Location = New System.Drawing.Point(6, 19)
        Me.In_S_SCI_T201.Name = "In_S_SCI_T201"
        Me.In_S_SCI_T201.Size = New System.Drawing.Size(50, 23)
        Me.In_S_SCI_T201.SySimTooltip = "In_S_SCI_T20:PulseButton"
        Me.In_S_SCI_T201.TabIndex = 21
        Me.In_S_SCI_T201.Text = "T20"
        Me.In_S_SCI_T201.UseVisualStyleBackColor = True
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Location = New System.Drawing.Point(54, 70)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(155, 13)
        Me.Label109.TabIndex = 20
        Me.Label109.Text = "T22in_Content_Telegram_Error"
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(54, 46)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(149, 13)
        Me.Label111.TabIndex = 18
        Me.Label111.Text = "T21in_Formal_Telegram_Error"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(54, 22)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(107, 13)
        Me.Label112.TabIndex = 17
        Me.Label112.Text = "T20in_Protocol_Error"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.T47in_Con_Other_PDI_Version_Available1)
        Me.GroupBox3.Controls.Add(Me.D39in_Con_Last_PDI_Version1)
        Me.GroupBox3.Controls.Add(Me.In_S_SCI_D41)
        Me.GroupBox3.Controls.Add(Me.In_S_SCI_D31)
        Me.GroupBox3.Controls.Add(Me.In_S_SCI_D21)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label30)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label70)
        Me.GroupBox3.Controls.Add(Me.Label71)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 20)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(262, 172)
        Me.GroupBox3.TabIndex = 37
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Configuration (SAP_SubS_EIL)"
        '
        'T47in_Con_Other_PDI_Version_Available1
        '
        Me.T47in_Con_Other_PDI_Version_Available1.Location = New System.Drawing.Point(6, 143)
        Me.T47in_Con_Other_PDI_Version_Available1.Name = "T47in_Con_Other_PDI_Version_Available1"
        Me.T47in_Con_Other_PDI_Version_Available1.Size = New System.Drawing.Size(50, 23)
        Me.T47in_Con_Other_PDI_Version_Available1.SySimTooltip = "T47in_Con_Other_PDI_Version_Available:PulseButton"
        Me.T47in_Con_Other_PDI_Version_Available1.TabIndex = 53
        Me.T47in_Con_Other_PDI_Version_Available1.Text = "T47"
        Me.T47in_Con_Other_PDI_Version_Available1.UseVisualStyleBackColor = True
        '
        'D39in_Con_Last_PDI_Version1
        '
        Me.D39in_Con_Last_PDI_Version1.Location = New System.Drawing.Point(6, 98)
        Me.D39in_Con_Last_PDI_Version1.Maximum = 1
        Me.D39in_Con_Last_PDI_Version1.Name = "D39in_Con_Last_PDI_Version1"
        Me.D39in_Con_Last_PDI_Version1.Size = New System.Drawing.Size(40, 45)
        Me.D39in_Con_Last_PDI_Version1.SySimTooltip = "D39in_Con_Last_PDI_Version:BoolSlider"
        Me.D39in_Con_Last_PDI_Version1.TabIndex = 52
        Me.D39in_Con_Last_PDI_Version1.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'In_S_SCI_D41
        '
        Me.In_S_SCI_D41.Location = New System.Drawing.Point(6, 72)
        Me.In_S_SCI_D41.Name = "In_S_SCI_D41"
        Me.In_S_SCI_D41.Size = New System.Drawing.Size(42, 20)
        Me.In_S_SCI_D41.SySimTooltip = "In_S_SCI_D4:InputIntegerBox"
        Me.In_S_SCI_D41.TabIndex = 51
        Me.In_S_SCI_D41.Text = "123"
        '
        'In_S_SCI_D31
        '
        Me.In_S_SCI_D31.Location = New System.Drawing.Point(6, 45)
        Me.In_S_SCI_D31.Name = "In_S_SCI_D31"
        Me.In_S_SCI_D31.Size = New System.Drawing.Size(42, 20)
        Me.In_S_SCI_D31.SySimTooltip = "In_S_SCI_D3:InputIntegerBox"
        Me.In_S_SCI_D31.TabIndex = 50
        Me.In_S_SCI_D31.Text = "1"
        '
        'In_S_SCI_D21
        '
        Me.In_S_SCI_D21.Location = New System.Drawing.Point(6, 19)
        Me.In_S_SCI_D21.Name = "In_S_SCI_D21"
        Me.In_S_SCI_D21.Size = New System.Drawing.Size(42, 20)
        Me.In_S_SCI_D21.SySimTooltip = "In_S_SCI_D2:InputIntegerBox"
        Me.In_S_SCI_D21.TabIndex = 49
        Me.In_S_SCI_D21.Text = "100000"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(54, 149)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(205, 13)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "T47in_Con_Other_PDI_Version_Available"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(54, 115)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(151, 13)
        Me.Label30.TabIndex = 46
        Me.Label30.Text = "D39in_Con_Last_PDI_Version"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(54, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(188, 13)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "D2in_Con_tmax_PDI_Connection [ms]"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(54, 75)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(139, 13)
        Me.Label70.TabIndex = 36
        Me.Label70.Text = "D4in_Con_Checksum_Data"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(54, 48)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(119, 13)
        Me.Label71.TabIndex = 35
        Me.Label71.Text = "D3in_Con_PDI_Version"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.GroupBox6)
        Me.GroupBox4.Controls.Add(Me.GroupBox9)
        Me.GroupBox4.Controls.Add(Me.GroupBox10)
        Me.GroupBox4.Location = New System.Drawing.Point(279, 7)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(278, 456)
        Me.GroupBox4.TabIndex = 41
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Subsystem - XX EfeS (Secondary)"
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox6.Controls.Add(Me.In_EST_D441)
        Me.GroupBox6.Controls.Add(Me.In_EST_T71)
        Me.GroupBox6.Controls.Add(Me.In_BL3_T51)
        Me.GroupBox6.Controls.Add(Me.In_EST_T41)
        Me.GroupBox6.Controls.Add(Me.In_EST_T31)
        Me.GroupBox6.Controls.Add(Me.In_EST_T21)
        Me.GroupBox6.Controls.Add(Me.In_EST_T11)
        Me.GroupBox6.Controls.Add(Me.Label10)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.Label19)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.Label21)
        Me.GroupBox6.Controls.Add(Me.Label22)
        Me.GroupBox6.Controls.Add(Me.Label23)
        Me.GroupBox6.Location = New System.Drawing.Point(7, 233)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(265, 223)
        Me.GroupBox6.TabIndex = 37
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Internal Events (EST_EfeS)"
        '
        'In_EST_D441
        '
        Me.In_EST_D441.Location = New System.Drawing.Point(4, 27)
        Me.In_EST_D441.Name = "In_EST_D441"
        Me.In_EST_D441.Size = New System.Drawing.Size(50, 20)
        Me.In_EST_D441.SySimTooltip = "In_EST_D44:InputIntegerBox"
        Me.In_EST_D441.TabIndex = 49
        Me.In_EST_D441.Text = "10000"
        '
        'In_EST_T71
        '
        Me.In_EST_T71.Location = New System.Drawing.Point(4, 192)
        Me.In_EST_T71.Name = "In_EST_T71"
        Me.In_EST_T71.Size = New System.Drawing.Size(50, 23)
        Me.In_EST_T71.SySimTooltip = "In_EST_T7:PulseButton"
        Me.In_EST_T71.TabIndex = 48
        Me.In_EST_T71.Text = "T6"
        Me.In_EST_T71.UseVisualStyleBackColor = True
        '
        'In_BL3_T51
        '
        Me.In_BL3_T51.Location = New System.Drawing.Point(4, 164)
        Me.In_BL3_T51.Name = "In_BL3_T51"
        Me.In_BL3_T51.Size = New System.Drawing.Size(50, 23)
        Me.In_BL3_T51.SySimTooltip = "In_BL3_T5:PulseButton"
        Me.In_BL3_T51.TabIndex = 47
        Me.In_BL3_T51.Text = "T5"
        Me.In_BL3_T51.UseVisualStyleBackColor = True
        '
        'In_EST_T41
        '
        Me.In_EST_T41.Location = New System.Drawing.Point(4, 135)
        Me.In_EST_T41.Name = "In_EST_T41"
        Me.In_EST_T41.Size = New System.Drawing.Size(50, 23)
        Me.In_EST_T41.SySimTooltip = "In_EST_T4:PulseButton"
        Me.In_EST_T41.TabIndex = 46
        Me.In_EST_T41.Text = "T4"
        Me.In_EST_T41.UseVisualStyleBackColor = True
        '
        'In_EST_T31
        '
        Me.In_EST_T31.Location = New System.Drawing.Point(4, 110)
        Me.In_EST_T31.Name = "In_EST_T31"
        Me.In_EST_T31.Size = New System.Drawing.Size(50, 23)
        Me.In_EST_T31.SySimTooltip = "In_EST_T3:PulseButton"
        Me.In_EST_T31.TabIndex = 45
        Me.In_EST_T31.Text = "T3"
        Me.In_EST_T31.UseVisualStyleBackColor = True
        '
        'In_EST_T21
        '
        Me.In_EST_T21.Location = New System.Drawing.Point(4, 86)
        Me.In_EST_T21.Name = "In_EST_T21"
        Me.In_EST_T21.Size = New System.Drawing.Size(50, 23)
        Me.In_EST_T21.SySimTooltip = "In_EST_T2:PulseButton"
        Me.In_EST_T21.TabIndex = 44
        Me.In_EST_T21.Text = "T2"
        Me.In_EST_T21.UseVisualStyleBackColor = True
        '
        'In_EST_T11
        '
        Me.In_EST_T11.Location = New System.Drawing.Point(4, 57)
        Me.In_EST_T11.Name = "In_EST_T11"
        Me.In_EST_T11.Size = New System.Drawing.Size(50, 23)
        Me.In_EST_T11.SySimTooltip = "In_EST_T1:PulseButton"
        Me.In_EST_T11.TabIndex = 43
        Me.In_EST_T11.Text = "T1"
        Me.In_EST_T11.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(61, 30)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(198, 13)
        Me.Label10.TabIndex = 41
        Me.Label10.Text = "D21in_Con_tmax_No_Maintenence [ms]"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(60, 192)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(184, 13)
        Me.Label17.TabIndex = 31
        Me.Label17.Text = "T7in_Invalid_Or_Missing_Basic_Data"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(60, 166)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(114, 13)
        Me.Label19.TabIndex = 30
        Me.Label19.Text = "T5in_SIL_Not_Fulfilled"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(60, 140)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(68, 13)
        Me.Label18.TabIndex = 29
        Me.Label18.Text = "T4in_Booted"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(60, 114)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(62, 13)
        Me.Label21.TabIndex = 28
        Me.Label21.Text = "T3in_Reset"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(60, 88)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(134, 13)
        Me.Label22.TabIndex = 27
        Me.Label22.Text = "T2in_Power_Off_Detected"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(60, 62)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(134, 13)
        Me.Label23.TabIndex = 26
        Me.Label23.Text = "T1in_Power_On_Detected"
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox9.Controls.Add(Me.In_SCI_T224)
        Me.GroupBox9.Controls.Add(Me.In_SCI_T214)
        Me.GroupBox9.Controls.Add(Me.In_SCI_T204)
        Me.GroupBox9.Controls.Add(Me.Label26)
        Me.GroupBox9.Controls.Add(Me.Label31)
        Me.GroupBox9.Controls.Add(Me.Label32)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 128)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(266, 100)
        Me.GroupBox9.TabIndex = 37
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Internal Error Events (SAP_SubS_XX)"
        '
        'In_SCI_T224
        '
        Me.In_SCI_T224.Location = New System.Drawing.Point(6, 70)
        Me.In_SCI_T224.Name = "In_SCI_T224"
        Me.In_SCI_T224.Size = New System.Drawing.Size(50, 23)
        Me.In_SCI_T224.SySimTooltip = "In_SCI_T22:PulseButton"
        Me.In_SCI_T224.TabIndex = 32
        Me.In_SCI_T224.Text = "T22"
        Me.In_SCI_T224.UseVisualStyleBackColor = True
        '
        'In_SCI_T214
        '
        Me.In_SCI_T214.Location = New System.Drawing.Point(6, 41)
        Me.In_SCI_T214.Name = "In_SCI_T214"
        Me.In_SCI_T214.Size = New System.Drawing.Size(50, 25)
        Me.In_SCI_T214.SySimTooltip = "In_SCI_T21:PulseButton"
        Me.In_SCI_T214.TabIndex = 31
        Me.In_SCI_T214.Text = "T21"
        Me.In_SCI_T214.UseVisualStyleBackColor = True
        '
        'In_SCI_T204
        '
        Me.In_SCI_T204.Location = New System.Drawing.Point(6, 19)
        Me.In_SCI_T204.Name = "In_SCI_T204"
        Me.In_SCI_T204.Size = New System.Drawing.Size(50, 23)
        Me.In_SCI_T204.SySimTooltip = "In_SCI_T20:PulseButton"
        Me.In_SCI_T204.TabIndex = 30
        Me.In_SCI_T204.Text = "T20"
        Me.In_SCI_T204.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(62, 70)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(155, 13)
        Me.Label26.TabIndex = 29
        Me.Label26.Text = "T22in_Content_Telegram_Error"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(62, 46)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(149, 13)
        Me.Label31.TabIndex = 28
        Me.Label31.Text = "T21in_Formal_Telegram_Error"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(62, 22)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(107, 13)
        Me.Label32.TabIndex = 27
        Me.Label32.Text = "T20in_Protocol_Error"
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox10.Controls.Add(Me.In_SCI_D41)
        Me.GroupBox10.Controls.Add(Me.In_SCI_D31)
        Me.GroupBox10.Controls.Add(Me.Label33)
        Me.GroupBox10.Controls.Add(Me.Label34)
        Me.GroupBox10.Location = New System.Drawing.Point(6, 20)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(266, 102)
        Me.GroupBox10.TabIndex = 35
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Configuration (SAP_SubS_XX)"
        '
        'In_SCI_D41
        '
        Me.In_SCI_D41.Location = New System.Drawing.Point(6, 72)
        Me.In_SCI_D41.Name = "In_SCI_D41"
        Me.In_SCI_D41.Size = New System.Drawing.Size(50, 20)
        Me.In_SCI_D41.SySimTooltip = "In_SCI_D4:InputIntegerBox"
        Me.In_SCI_D41.TabIndex = 38
        Me.In_SCI_D41.Text = "123"
        '
        'In_SCI_D31
        '
        Me.In_SCI_D31.Location = New System.Drawing.Point(6, 45)
        Me.In_SCI_D31.Name = "In_SCI_D31"
        Me.In_SCI_D31.Size = New System.Drawing.Size(50, 20)
        Me.In_SCI_D31.SySimTooltip = "In_SCI_D3:InputIntegerBox"
        Me.In_SCI_D31.TabIndex = 37
        Me.In_SCI_D31.Text = "1"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(62, 75)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(139, 13)
        Me.Label33.TabIndex = 36
        Me.Label33.Text = "D4in_Con_Checksum_Data"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(62, 48)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(119, 13)
        Me.Label34.TabIndex = 35
        Me.Label34.Text = "D3in_Con_PDI_Version"
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox8.Controls.Add(Me.In_S_SCI_D231)
        Me.GroupBox8.Controls.Add(Me.Label35)
        Me.GroupBox8.Location = New System.Drawing.Point(280, 470)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(277, 81)
        Me.GroupBox8.TabIndex = 42
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Configuration (Primary/Secondary)"
        '
        'In_S_SCI_D231
        '
        Me.In_S_SCI_D231.Location = New System.Drawing.Point(10, 19)
        Me.In_S_SCI_D231.Maximum = 1
        Me.In_S_SCI_D231.Name = "In_S_SCI_D231"
        Me.In_S_SCI_D231.Size = New System.Drawing.Size(40, 45)
        Me.In_S_SCI_D231.SySimTooltip = "In_S_SCI_D23:BoolSlider"
        Me.In_S_SCI_D231.TabIndex = 55
        Me.In_S_SCI_D231.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(52, 36)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(176, 13)
        Me.Label35.TabIndex = 54
        Me.Label35.Text = "D23in_Con_Checksum_Data_Used"
        '
        'GroupBox18
        '
        Me.GroupBox18.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox18.Controls.Add(Me.In_EST_T101)
        Me.GroupBox18.Controls.Add(Me.In_SCI_T51)
        Me.GroupBox18.Controls.Add(Me.Label36)
        Me.GroupBox18.Controls.Add(Me.Label38)
        Me.GroupBox18.Location = New System.Drawing.Point(6, 470)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(268, 81)
        Me.GroupBox18.TabIndex = 39
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "SCP (Primary/Secondary)"
        '
        'In_EST_T101
        '
        Me.In_EST_T101.Location = New System.Drawing.Point(12, 49)
        Me.In_EST_T101.Name = "In_EST_T101"
        Me.In_EST_T101.Size = New System.Drawing.Size(50, 23)
        Me.In_EST_T101.SySimTooltip = "In_EST_T10:PulseButton"
        Me.In_EST_T101.TabIndex = 40
        Me.In_EST_T101.Text = "T10"
        Me.In_EST_T101.UseVisualStyleBackColor = True
        '
        'In_SCI_T51
        '
        Me.In_SCI_T51.Location = New System.Drawing.Point(12, 22)
        Me.In_SCI_T51.Name = "In_SCI_T51"
        Me.In_SCI_T51.Size = New System.Drawing.Size(50, 23)
        Me.In_SCI_T51.SySimTooltip = "In_SCI_T5:PulseButton"
        Me.In_SCI_T51.TabIndex = 39
        Me.In_SCI_T51.Text = "T5"
        Me.In_SCI_T51.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(61, 54)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(180, 13)
        Me.Label36.TabIndex = 38
        Me.Label36.Text = "T10in_SCP_Connection_Terminated"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(61, 25)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(175, 13)
        Me.Label38.TabIndex = 37
        Me.Label38.Text = "T5in_SCP_Connection_Established"
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage5.Controls.Add(Me.GroupBox14)
        Me.TabPage5.Controls.Add(Me.GroupBox2)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(662, 617)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = "Signal Management"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.T25in_Luminosity1)
        Me.GroupBox14.Controls.Add(Me.T23in_Signal_Aspect1)
        Me.GroupBox14.Controls.Add(Me.In_S_SCI_DT61)
        Me.GroupBox14.Controls.Add(Me.In_S_SCI_DT5_21)
        Me.GroupBox14.Controls.Add(Me.In_S_SCI_DT5_11)
        Me.GroupBox14.Controls.Add(Me.Label57)
        Me.GroupBox14.Controls.Add(Me.Label55)
        Me.GroupBox14.Controls.Add(Me.Label58)
        Me.GroupBox14.Controls.Add(Me.Label56)
        Me.GroupBox14.Controls.Add(Me.Label50)
        Me.GroupBox14.Location = New System.Drawing.Point(5, 227)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(651, 129)
        Me.GroupBox14.TabIndex = 86
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Commands from Subsystem - Elecktronic Interlocking"
        '
        'T25in_Luminosity1
        '
        Me.T25in_Luminosity1.Location = New System.Drawing.Point(370, 17)
        Me.T25in_Luminosity1.Name = "T25in_Luminosity1"
        Me.T25in_Luminosity1.Size = New System.Drawing.Size(50, 23)
        Me.T25in_Luminosity1.SySimTooltip = "t25in_Luminosity:PulseButton"
        Me.T25in_Luminosity1.TabIndex = 107
        Me.T25in_Luminosity1.Text = "t25"
        Me.T25in_Luminosity1.UseVisualStyleBackColor = True
        '
        'T23in_Signal_Aspect1
        '
        Me.T23in_Signal_Aspect1.Location = New System.Drawing.Point(6, 17)
        Me.T23in_Signal_Aspect1.Name = "T23in_Signal_Aspect1"
        Me.T23in_Signal_Aspect1.Size = New System.Drawing.Size(50, 23)
        Me.T23in_Signal_Aspect1.SySimTooltip = "t23in_Signal_Aspect:PulseButton"
        Me.T23in_Signal_Aspect1.TabIndex = 106
        Me.T23in_Signal_Aspect1.Text = "t23"
        Me.T23in_Signal_Aspect1.UseVisualStyleBackColor = True
        '
        'In_S_SCI_DT61
        '
        Me.In_S_SCI_DT61.FormattingEnabled = True
        Me.In_S_SCI_DT61.Items.AddRange(New Object() {"Day", "Night"})
        Me.In_S_SCI_DT61.Location = New System.Drawing.Point(370, 52)
        Me.In_S_SCI_DT61.Name = "In_S_SCI_DT61"
        Me.In_S_SCI_DT61.Size = New System.Drawing.Size(50, 21)
        Me.In_S_SCI_DT61.SySimTooltip = "In_S_SCI_DT6:InputComboBox"
        Me.In_S_SCI_DT61.TabIndex = 105
        Me.In_S_SCI_DT61.Text = "Day"
        '
        'In_S_SCI_DT5_21
        '
        Me.In_S_SCI_DT5_21.Location = New System.Drawing.Point(6, 78)
        Me.In_S_SCI_DT5_21.Maximum = 1
        Me.In_S_SCI_DT5_21.Name = "In_S_SCI_DT5_21"
        Me.In_S_SCI_DT5_21.Size = New System.Drawing.Size(40, 45)
        Me.In_S_SCI_DT5_21.SySimTooltip = "In_S_SCI_DT5_2:BoolSlider"
        Me.In_S_SCI_DT5_21.TabIndex = 104
        Me.In_S_SCI_DT5_21.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'In_S_SCI_DT5_11
        '
        Me.In_S_SCI_DT5_11.FormattingEnabled = True
        Me.In_S_SCI_DT5_11.Items.AddRange(New Object() {"Signal Aspect 1", "Signal Aspect 2", "Most Restrict Aspect"})
        Me.In_S_SCI_DT5_11.Location = New System.Drawing.Point(6, 52)
        Me.In_S_SCI_DT5_11.Name = "In_S_SCI_DT5_11"
        Me.In_S_SCI_DT5_11.Size = New System.Drawing.Size(121, 21)
        Me.In_S_SCI_DT5_11.SySimTooltip = "In_S_SCI_DT5_1:InputComboBox"
        Me.In_S_SCI_DT5_11.TabIndex = 103
        Me.In_S_SCI_DT5_11.Text = "Signal Aspect 1"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(435, 56)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(88, 13)
        Me.Label57.TabIndex = 100
        Me.Label57.Text = "d25in_Luminosity"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(137, 56)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(107, 13)
        Me.Label55.TabIndex = 96
        Me.Label55.Text = "d23in_Signal_Aspect"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(66, 95)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(124, 13)
        Me.Label58.TabIndex = 89
        Me.Label58.Text = "d24in_Intentionally_Dark"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(435, 22)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(85, 13)
        Me.Label56.TabIndex = 85
        Me.Label56.Text = "t25in_Luminosity"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(66, 22)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(104, 13)
        Me.Label50.TabIndex = 80
        Me.Label50.Text = "t23in_Signal_Aspect"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.In_BL3_D61)
        Me.GroupBox2.Controls.Add(Me.In_BL3_D41)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.In_BL2_D91)
        Me.GroupBox2.Controls.Add(Me.In_BL2_D81)
        Me.GroupBox2.Controls.Add(Me.In_BL2_D71)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(651, 165)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Subsystem Internal Trigger"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(395, 83)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(150, 13)
        Me.Label9.TabIndex = 146
        Me.Label9.Text = "D14in_Luminosity_Night_Fault"
        '
        'In_BL3_D61
        '
        Me.In_BL3_D61.Location = New System.Drawing.Point(335, 67)
        Me.In_BL3_D61.Maximum = 1
        Me.In_BL3_D61.Name = "In_BL3_D61"
        Me.In_BL3_D61.Size = New System.Drawing.Size(40, 45)
        Me.In_BL3_D61.SySimTooltip = "In_BL3_D6:BoolSlider"
        Me.In_BL3_D61.TabIndex = 145
        Me.In_BL3_D61.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'In_BL3_D41
        '
        Me.In_BL3_D41.Location = New System.Drawing.Point(335, 17)
        Me.In_BL3_D41.Maximum = 1
        Me.In_BL3_D41.Name = "In_BL3_D41"
        Me.In_BL3_D41.Size = New System.Drawing.Size(40, 45)
        Me.In_BL3_D41.SySimTooltip = "In_BL3_D4:BoolSlider"
        Me.In_BL3_D41.TabIndex = 144
        Me.In_BL3_D41.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(66, 133)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(166, 13)
        Me.Label8.TabIndex = 142
        Me.Label8.Text = "D6in_Fault_Lamps_Most_Restrict"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(66, 83)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(146, 13)
        Me.Label7.TabIndex = 141
        Me.Label7.Text = "D5in_Fault_Lamps_Aspect_2"
        '
        'In_BL2_D91
        '
        Me.In_BL2_D91.Location = New System.Drawing.Point(6, 117)
        Me.In_BL2_D91.Maximum = 1
        Me.In_BL2_D91.Name = "In_BL2_D91"
        Me.In_BL2_D91.Size = New System.Drawing.Size(40, 45)
        Me.In_BL2_D91.SySimTooltip = "In_BL2_D9:BoolSlider"
        Me.In_BL2_D91.TabIndex = 140
        Me.In_BL2_D91.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'In_BL2_D81
        '
        Me.In_BL2_D81.Location = New System.Drawing.Point(6, 67)
        Me.In_BL2_D81.Maximum = 1
        Me.In_BL2_D81.Name = "In_BL2_D81"
        Me.In_BL2_D81.Size = New System.Drawing.Size(40, 45)
        Me.In_BL2_D81.SySimTooltip = "In_BL2_D8:BoolSlider"
        Me.In_BL2_D81.TabIndex = 139
        Me.In_BL2_D81.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'In_BL2_D71
        '
        Me.In_BL2_D71.Location = New System.Drawing.Point(6, 17)
        Me.In_BL2_D71.Maximum = 1
        Me.In_BL2_D71.Name = "In_BL2_D71"
        Me.In_BL2_D71.Size = New System.Drawing.Size(40, 45)
        Me.In_BL2_D71.SySimTooltip = "In_BL2_D7:BoolSlider"
        Me.In_BL2_D71.TabIndex = 138
        Me.In_BL2_D71.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(395, 33)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(144, 13)
        Me.Label11.TabIndex = 74
        Me.Label11.Text = "D13in_Luminosity_Day_Fault"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(66, 33)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(146, 13)
        Me.Label14.TabIndex = 60
        Me.Label14.Text = "D4in_Fault_Lamps_Aspect_1"
        '
        'TabPage10
        '
        Me.TabPage10.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage10.Controls.Add(Me.RichTextBox1)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(662, 617)
        Me.TabPage10.TabIndex = 4
        Me.TabPage10.Text = "GUI Version"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.RichTextBox1.Location = New System.Drawing.Point(10, 10)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(176, 171)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = "LS GUI" & Global.Microsoft.VisualBasic.ChrW(10) & "Iteration: 16" & Global.Microsoft.VisualBasic.ChrW(10) & "PTC Model Version: 26" & Global.Microsoft.VisualBasic.ChrW(10) & "Date of delivery: 20" & _
    ".03.2024" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "Integrated generic" & Global.Microsoft.VisualBasic.ChrW(10) & "Iteration: 9" & Global.Microsoft.VisualBasic.ChrW(10) & "PTC Model Ver" & _
    "sion: 17" & Global.Microsoft.VisualBasic.ChrW(10) & "Date of delivery: 17.02.2022"
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Location = New System.Drawing.Point(680, 5)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(670, 643)
        Me.TabControl2.TabIndex = 3
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.GroupBox20)
        Me.TabPage4.Controls.Add(Me.GroupBox19)
        Me.TabPage4.Controls.Add(Me.Out_BL3_T81)
        Me.TabPage4.Controls.Add(Me.Label16)
        Me.TabPage4.Controls.Add(Me.GroupBox25)
        Me.TabPage4.Controls.Add(Me.GroupBox13)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(662, 617)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "System Transitions"
        '
        'GroupBox20
        '
        Me.GroupBox20.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox20.Controls.Add(Me.GroupBox21)
        Me.GroupBox20.Controls.Add(Me.GroupBox22)
        Me.GroupBox20.Location = New System.Drawing.Point(6, 377)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(650, 119)
        Me.GroupBox20.TabIndex = 41
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Traindriver"
        '
        'GroupBox21
        '
        Me.GroupBox21.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox21.Controls.Add(Me.D9out_Set_Luminosity1)
        Me.GroupBox21.Controls.Add(Me.Label46)
        Me.GroupBox21.Location = New System.Drawing.Point(388, 24)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(256, 95)
        Me.GroupBox21.TabIndex = 21
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Luminosity"
        '
        'D9out_Set_Luminosity1
        '
        Me.D9out_Set_Luminosity1.Location = New System.Drawing.Point(6, 21)
        Me.D9out_Set_Luminosity1.Name = "D9out_Set_Luminosity1"
        Me.D9out_Set_Luminosity1.Size = New System.Drawing.Size(100, 20)
        Me.D9out_Set_Luminosity1.SySimTooltip = "D9out_Set_Luminosity:OutputTextBox"
        Me.D9out_Set_Luminosity1.TabIndex = 49
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(118, 24)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(113, 13)
        Me.Label46.TabIndex = 48
        Me.Label46.Text = "D9out_Set_Luminosity"
        '
        'GroupBox22
        '
        Me.GroupBox22.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox22.Controls.Add(Me.D9out_Set_Intentionally1)
        Me.GroupBox22.Controls.Add(Me.D9out_Set_Signal1)
        Me.GroupBox22.Controls.Add(Me.Label44)
        Me.GroupBox22.Controls.Add(Me.Label45)
        Me.GroupBox22.Location = New System.Drawing.Point(6, 20)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(366, 95)
        Me.GroupBox22.TabIndex = 20
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Signal Aspect"
        '
        'D9out_Set_Intentionally1
        '
        Me.D9out_Set_Intentionally1.BackColor = System.Drawing.Color.DarkGray
        Me.D9out_Set_Intentionally1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.D9out_Set_Intentionally1.Location = New System.Drawing.Point(6, 51)
        Me.D9out_Set_Intentionally1.Name = "D9out_Set_Intentionally1"
        Me.D9out_Set_Intentionally1.Size = New System.Drawing.Size(30, 30)
        Me.D9out_Set_Intentionally1.SySimTooltip = "D9out_Set_Intentionally:BoolIndicator"
        Me.D9out_Set_Intentionally1.TabIndex = 49
        Me.D9out_Set_Intentionally1.TabStop = False
        '
        'D9out_Set_Signal1
        '
        Me.D9out_Set_Signal1.Location = New System.Drawing.Point(6, 25)
        Me.D9out_Set_Signal1.Name = "D9out_Set_Signal1"
        Me.D9out_Set_Signal1.Size = New System.Drawing.Size(192, 20)
        Me.D9out_Set_Signal1.SySimTooltip = "D9out_Set_Signal:OutputTextBox"
        Me.D9out_Set_Signal1.TabIndex = 48
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(100, 64)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(149, 13)
        Me.Label44.TabIndex = 46
        Me.Label44.Text = "D8out_Set_Intentionally_Dark"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(204, 28)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(132, 13)
        Me.Label45.TabIndex = 47
        Me.Label45.Text = "D7out_Set_Signal_Aspect"
        '
        'GroupBox19
        '
        Me.GroupBox19.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox19.Controls.Add(Me.Out_BL4_DT81)
        Me.GroupBox19.Controls.Add(Me.Out_BL4_DT7_21)
        Me.GroupBox19.Controls.Add(Me.Out_BL4_DT7_11)
        Me.GroupBox19.Controls.Add(Me.Label62)
        Me.GroupBox19.Controls.Add(Me.Label61)
        Me.GroupBox19.Controls.Add(Me.Label15)
        Me.GroupBox19.Location = New System.Drawing.Point(6, 502)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(644, 89)
        Me.GroupBox19.TabIndex = 40
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Report from SubS_EIL to SubS_LS"
        '
        'Out_BL4_DT81
        '
        Me.Out_BL4_DT81.Location = New System.Drawing.Point(6, 61)
        Me.Out_BL4_DT81.Name = "Out_BL4_DT81"
        Me.Out_BL4_DT81.Size = New System.Drawing.Size(61, 20)
        Me.Out_BL4_DT81.SySimTooltip = "Out_BL4_DT8:OutputTextBox"
        Me.Out_BL4_DT81.TabIndex = 38
        '
        'Out_BL4_DT7_21
        '
        Me.Out_BL4_DT7_21.Location = New System.Drawing.Point(424, 20)
        Me.Out_BL4_DT7_21.Name = "Out_BL4_DT7_21"
        Me.Out_BL4_DT7_21.On = False
        Me.Out_BL4_DT7_21.Size = New System.Drawing.Size(30, 30)
        Me.Out_BL4_DT7_21.SySimTooltip = "Out_BL4_DT7_2:LedBulb"
        Me.Out_BL4_DT7_21.TabIndex = 37
        Me.Out_BL4_DT7_21.Text = "Out_BL4_DT7_21"
        '
        'Out_BL4_DT7_11
        '
        Me.Out_BL4_DT7_11.Location = New System.Drawing.Point(6, 28)
        Me.Out_BL4_DT7_11.Name = "Out_BL4_DT7_11"
        Me.Out_BL4_DT7_11.Size = New System.Drawing.Size(158, 20)
        Me.Out_BL4_DT7_11.SySimTooltip = "Out_BL4_DT7_1:OutputTextBox"
        Me.Out_BL4_DT7_11.TabIndex = 36
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(472, 32)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(131, 13)
        Me.Label62.TabIndex = 30
        Me.Label62.Text = "d27out_Intentionally_Dark"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(168, 32)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(114, 13)
        Me.Label61.TabIndex = 23
        Me.Label61.Text = "d26out_Signal_Aspect"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(78, 64)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(95, 13)
        Me.Label15.TabIndex = 20
        Me.Label15.Text = "d28out_Luminosity"
        '
        'Out_BL3_T81
        '
        Me.Out_BL3_T81.BackColor = System.Drawing.Color.DarkGray
        Me.Out_BL3_T81.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Out_BL3_T81.Location = New System.Drawing.Point(18, 341)
        Me.Out_BL3_T81.Name = "Out_BL3_T81"
        Me.Out_BL3_T81.Size = New System.Drawing.Size(30, 30)
        Me.Out_BL3_T81.SySimTooltip = "Out_BL3_T8:PulseIndicator"
        Me.Out_BL3_T81.TabIndex = 26
        Me.Out_BL3_T81.TabStop = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(58, 350)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(121, 13)
        Me.Label16.TabIndex = 27
        Me.Label16.Text = "T5out_SIL_Not_Fulfilled"
        '
        'GroupBox25
        '
        Me.GroupBox25.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox25.Controls.Add(Me.Out_SCI_D101)
        Me.GroupBox25.Controls.Add(Me.GroupBox5)
        Me.GroupBox25.Controls.Add(Me.GroupBox11)
        Me.GroupBox25.Controls.Add(Me.Label40)
        Me.GroupBox25.Location = New System.Drawing.Point(280, 6)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(268, 329)
        Me.GroupBox25.TabIndex = 39
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Subsystem - XX EfeS (Secondary)"
        '
        'Out_SCI_D101
        '
        Me.Out_SCI_D101.Location = New System.Drawing.Point(14, 36)
        Me.Out_SCI_D101.Name = "Out_SCI_D101"
        Me.Out_SCI_D101.Size = New System.Drawing.Size(246, 20)
        Me.Out_SCI_D101.SySimTooltip = "Out_SCI_D10:OutputTextBox"
        Me.Out_SCI_D101.TabIndex = 41
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox5.Controls.Add(Me.D52out_EST_EfeS_init_SubState1)
        Me.GroupBox5.Controls.Add(Me.Out_EST_D181)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.Label27)
        Me.GroupBox5.Location = New System.Drawing.Point(5, 166)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(255, 147)
        Me.GroupBox5.TabIndex = 40
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Internal System State"
        '
        'D52out_EST_EfeS_init_SubState1
        '
        Me.D52out_EST_EfeS_init_SubState1.Location = New System.Drawing.Point(9, 101)
        Me.D52out_EST_EfeS_init_SubState1.Name = "D52out_EST_EfeS_init_SubState1"
        Me.D52out_EST_EfeS_init_SubState1.Size = New System.Drawing.Size(240, 20)
        Me.D52out_EST_EfeS_init_SubState1.SySimTooltip = "d52out_EST_EfeS_init_SubState:OutputTextBox"
        Me.D52out_EST_EfeS_init_SubState1.TabIndex = 61
        '
        'Out_EST_D181
        '
        Me.Out_EST_D181.Location = New System.Drawing.Point(9, 47)
        Me.Out_EST_D181.Name = "Out_EST_D181"
        Me.Out_EST_D181.Size = New System.Drawing.Size(240, 20)
        Me.Out_EST_D181.SySimTooltip = "Out_EST_D18:OutputTextBox"
        Me.Out_EST_D181.TabIndex = 60
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 124)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(130, 13)
        Me.Label12.TabIndex = 59
        Me.Label12.Text = "Substate of INITIALISING"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(9, 80)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(165, 13)
        Me.Label20.TabIndex = 56
        Me.Label20.Text = "d52out_EST_EfeS_init_SubState"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(9, 24)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(129, 13)
        Me.Label27.TabIndex = 51
        Me.Label27.Text = "D51out_EST_EfeS_State"
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox11.Controls.Add(Me.Out_SCI_T121)
        Me.GroupBox11.Controls.Add(Me.Label39)
        Me.GroupBox11.Location = New System.Drawing.Point(5, 65)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(255, 95)
        Me.GroupBox11.TabIndex = 21
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "SCP (SAP_SubS_XX_SCP)"
        '
        'Out_SCI_T121
        '
        Me.Out_SCI_T121.BackColor = System.Drawing.Color.DarkGray
        Me.Out_SCI_T121.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Out_SCI_T121.Location = New System.Drawing.Point(12, 54)
        Me.Out_SCI_T121.Name = "Out_SCI_T121"
        Me.Out_SCI_T121.Size = New System.Drawing.Size(30, 30)
        Me.Out_SCI_T121.SySimTooltip = "Out_SCI_T12:PulseIndicator"
        Me.Out_SCI_T121.TabIndex = 35
        Me.Out_SCI_T121.TabStop = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(46, 61)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(181, 13)
        Me.Label39.TabIndex = 34
        Me.Label39.Text = "T12out_Terminate_SCP_Connection"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(9, 18)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(155, 13)
        Me.Label40.TabIndex = 34
        Me.Label40.Text = "d50out_PDI_Connection_State"
        '
        'GroupBox13
        '
        Me.GroupBox13.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox13.Controls.Add(Me.Out_S_SCI_D501)
        Me.GroupBox13.Controls.Add(Me.GroupBox16)
        Me.GroupBox13.Controls.Add(Me.Label73)
        Me.GroupBox13.Controls.Add(Me.GroupBox15)
        Me.GroupBox13.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(268, 329)
        Me.GroupBox13.TabIndex = 38
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Subsystem - Electronic Interlocking (Primary)"
        '
        'Out_S_SCI_D501
        '
        Me.Out_S_SCI_D501.Location = New System.Drawing.Point(8, 36)
        Me.Out_S_SCI_D501.Name = "Out_S_SCI_D501"
        Me.Out_S_SCI_D501.Size = New System.Drawing.Size(247, 20)
        Me.Out_S_SCI_D501.SySimTooltip = "Out_S_SCI_D50:OutputTextBox"
        Me.Out_S_SCI_D501.TabIndex = 58
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.D60out_PDI_Impermissible_Reason1)
        Me.GroupBox16.Controls.Add(Me.T46out_Con_Other_PDI_Version_Request1)
        Me.GroupBox16.Controls.Add(Me.Label51)
        Me.GroupBox16.Controls.Add(Me.Label41)
        Me.GroupBox16.Location = New System.Drawing.Point(6, 166)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(255, 106)
        Me.GroupBox16.TabIndex = 57
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Internal State (S_SCI_EfeS_Prim)"
        '
        'D60out_PDI_Impermissible_Reason1
        '
        Me.D60out_PDI_Impermissible_Reason1.Location = New System.Drawing.Point(8, 70)
        Me.D60out_PDI_Impermissible_Reason1.Name = "D60out_PDI_Impermissible_Reason1"
        Me.D60out_PDI_Impermissible_Reason1.Size = New System.Drawing.Size(123, 20)
        Me.D60out_PDI_Impermissible_Reason1.SySimTooltip = "D60out_PDI_Impermissible_Reason:OutputTextBox"
        Me.D60out_PDI_Impermissible_Reason1.TabIndex = 61
        '
        'T46out_Con_Other_PDI_Version_Request1
        '
        Me.T46out_Con_Other_PDI_Version_Request1.BackColor = System.Drawing.Color.DarkGray
        Me.T46out_Con_Other_PDI_Version_Request1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T46out_Con_Other_PDI_Version_Request1.Location = New System.Drawing.Point(8, 24)
        Me.T46out_Con_Other_PDI_Version_Request1.Name = "T46out_Con_Other_PDI_Version_Request1"
        Me.T46out_Con_Other_PDI_Version_Request1.Size = New System.Drawing.Size(30, 30)
        Me.T46out_Con_Other_PDI_Version_Request1.SySimTooltip = "T46out_Con_Other_PDI_Version_Request:PulseIndicator"
        Me.T46out_Con_Other_PDI_Version_Request1.TabIndex = 60
        Me.T46out_Con_Other_PDI_Version_Request1.TabStop = False
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(137, 68)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(112, 26)
        Me.Label51.TabIndex = 59
        Me.Label51.Text = "D60out_PDI_" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Impermissible_Reason"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(47, 33)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(209, 13)
        Me.Label41.TabIndex = 57
        Me.Label41.Text = "T46out_Con_Other_PDI_Version_Request"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(9, 18)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(155, 13)
        Me.Label73.TabIndex = 53
        Me.Label73.Text = "d50out_PDI_Connection_State"
        '
        'GroupBox15
        '
        Me.GroupBox15.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox15.Controls.Add(Me.Out_S_SCI_T121)
        Me.GroupBox15.Controls.Add(Me.Out_S_SCI_T61)
        Me.GroupBox15.Controls.Add(Me.Label43)
        Me.GroupBox15.Controls.Add(Me.Label78)
        Me.GroupBox15.Location = New System.Drawing.Point(6, 65)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(256, 95)
        Me.GroupBox15.TabIndex = 20
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "SCP (SAP_SubS_EIL_SCP)"
        '
        'Out_S_SCI_T121
        '
        Me.Out_S_SCI_T121.BackColor = System.Drawing.Color.DarkGray
        Me.Out_S_SCI_T121.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Out_S_SCI_T121.Location = New System.Drawing.Point(8, 54)
        Me.Out_S_SCI_T121.Name = "Out_S_SCI_T121"
        Me.Out_S_SCI_T121.Size = New System.Drawing.Size(30, 30)
        Me.Out_S_SCI_T121.SySimTooltip = "Out_S_SCI_T12:PulseIndicator"
        Me.Out_S_SCI_T121.TabIndex = 47
        Me.Out_S_SCI_T121.TabStop = False
        '
        'Out_S_SCI_T61
        '
        Me.Out_S_SCI_T61.BackColor = System.Drawing.Color.DarkGray
        Me.Out_S_SCI_T61.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Out_S_SCI_T61.Location = New System.Drawing.Point(8, 18)
        Me.Out_S_SCI_T61.Name = "Out_S_SCI_T61"
        Me.Out_S_SCI_T61.Size = New System.Drawing.Size(30, 30)
        Me.Out_S_SCI_T61.SySimTooltip = "Out_S_SCI_T6:PulseIndicator"
        Me.Out_S_SCI_T61.TabIndex = 46
        Me.Out_S_SCI_T61.TabStop = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(44, 61)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(166, 13)
        Me.Label43.TabIndex = 34
        Me.Label43.Text = "T12_Terminate_SCP_Connection"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(44, 25)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(155, 13)
        Me.Label78.TabIndex = 45
        Me.Label78.Text = "T6_Establish_SCP_Connection"
        '
        'SySimControlBar_SubS_LS_SR1
        '
        Me.SySimControlBar_SubS_LS_SR1.BackColor = System.Drawing.SystemColors.ControlText
        Me.SySimControlBar_SubS_LS_SR1.Location = New System.Drawing.Point(532, 650)
        Me.SySimControlBar_SubS_LS_SR1.Name = "SySimControlBar_SubS_LS_SR1"
        Me.SySimControlBar_SubS_LS_SR1.Size = New System.Drawing.Size(295, 42)
        Me.SySimControlBar_SubS_LS_SR1.TabIndex = 4
        '
        'SubS_LS_SRForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.BackColor = System.Drawing.SystemColors.ControlText
        Me.ClientSize = New System.Drawing.Size(1354, 694)
        Me.Controls.Add(Me.SySimControlBar_SubS_LS_SR1)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "SubS_LS_SRForm"
        Me.Text = "SubS_LS_SR"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.In_BL3_D71, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.In_BL7_D211, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.In_BL3_Config1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.In_BL1_D301, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage9.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        CType(Me.In_EST_D201, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.D39in_Con_Last_PDI_Version1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.In_S_SCI_D231, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        CType(Me.In_S_SCI_DT5_21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.In_BL3_D61, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.In_BL3_D41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.In_BL2_D91, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.In_BL2_D81, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.In_BL2_D71, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        CType(Me.D9out_Set_Intentionally1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        CType(Me.Out_BL3_T81, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.Out_SCI_T121, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        CType(Me.T46out_Con_Other_PDI_Version_Request1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        CType(Me.Out_S_SCI_T121, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Out_S_SCI_T61, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
