Imports SPA_LC.SMSupport
Imports SPA_LC.OFormSupport
Imports VBSimLibs

Namespace Simulator_LC
Partial Class SubS_LC_SRForm
    Inherits PredefinedControls.OFormBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New ComponentModel.Container()
        Me.Panel1 = New Panel()
        Me.TabControl2 = New TabControl()
        Me.TabPage5 = New TabPage()
        Me.GroupBox15 = New GroupBox()
        Me.Out_S_SCI_LC_DT611 = New SubS_LC_SRPackage.Out_S_SCI_LC_DT61()
        Me.Out_S_SCI_LC_DT621 = New SubS_LC_SRPackage.Out_S_SCI_LC_DT62()
        Me.Label50 = New Label()
        Me.Label48 = New Label()
        Me.Out_S_SCI_LC_DT711 = New SubS_LC_SRPackage.Out_S_SCI_LC_DT71()
        Me.Out_S_SCI_LC_DT721 = New SubS_LC_SRPackage.Out_S_SCI_LC_DT72()
        Me.Out_S_SCI_LC_DT111 = New SubS_LC_SRPackage.Out_S_SCI_LC_DT11()
        Me.Out_S_SCI_LC_T111 = New SubS_LC_SRPackage.Out_S_SCI_LC_T11()
        Me.Out_S_SCI_LC_DT101 = New SubS_LC_SRPackage.Out_S_SCI_LC_DT10()
        Me.Out_S_SCI_LC_T101 = New SubS_LC_SRPackage.Out_S_SCI_LC_T10()
        Me.Out_S_SCI_LC_T91 = New SubS_LC_SRPackage.Out_S_SCI_LC_T9()
        Me.Out_S_SCI_LC_DT81 = New SubS_LC_SRPackage.Out_S_SCI_LC_DT8()
        Me.Out_S_SCI_LC_T81 = New SubS_LC_SRPackage.Out_S_SCI_LC_T8()
        Me.Out_S_SCI_LC_T71 = New SubS_LC_SRPackage.Out_S_SCI_LC_T7()
        Me.Label71 = New Label()
        Me.Out_S_SCI_LC_T61 = New SubS_LC_SRPackage.Out_S_SCI_LC_T6()
        Me.Out_S_SCI_LC_T51 = New SubS_LC_SRPackage.Out_S_SCI_LC_T5()
        Me.Label69 = New Label()
        Me.Out_S_SCI_LC_DT51 = New SubS_LC_SRPackage.Out_S_SCI_LC_DT5()
        Me.Out_d911 = New SubS_LC_SRPackage.Out_d91()
        Me.Label35 = New Label()
        Me.Label47 = New Label()
        Me.Label37 = New Label()
        Me.Label46 = New Label()
        Me.Label38 = New Label()
        Me.Label45 = New Label()
        Me.Label39 = New Label()
        Me.Label44 = New Label()
        Me.Label40 = New Label()
        Me.Label41 = New Label()
        Me.Label43 = New Label()
        Me.Label42 = New Label()
        Me.GroupBox20 = New GroupBox()
        Me.Out_D801 = New SubS_LC_SRPackage.Out_D80()
        Me.Label52 = New Label()
        Me.GroupBox19 = New GroupBox()
        Me.Label54 = New Label()
        Me.T34out1 = New SubS_LC_SRPackage.T34out()
        Me.Label53 = New Label()
        Me.T33out1 = New SubS_LC_SRPackage.T33out()
        Me.Label51 = New Label()
        Me.T32out1 = New SubS_LC_SRPackage.T32out()
        Me.T31out1 = New SubS_LC_SRPackage.T31out()
        Me.Label49 = New Label()
        Me.TabPage9 = New TabPage()
        Me.GroupBox25 = New GroupBox()
        Me.Out_S_SCI_d501 = New SubS_LC_SRPackage.Out_S_SCI_d50()
        Me.GroupBox1 = New GroupBox()
        Me.Out_S_SCI_d601 = New SubS_LC_SRPackage.Out_S_SCI_d60()
        Me.Label70 = New Label()
        Me.Out_F_EST_D511 = New SubS_LC_SRPackage.Out_F_EST_D51()
        Me.Out_F_EST_d521 = New SubS_LC_SRPackage.Out_F_EST_d52()
        Me.Label80 = New Label()
        Me.Label81 = New Label()
        Me.Label82 = New Label()
        Me.GroupBox21 = New GroupBox()
        Me.Out_F_SCI_T121 = New SubS_LC_SRPackage.Out_F_SCI_T12()
        Me.Label83 = New Label()
        Me.Label84 = New Label()
        Me.GroupBox22 = New GroupBox()
        Me.Out_S_SCI_LC_DT1042 = New SubS_LC_SRPackage.Out_S_SCI_LC_DT104()
        Me.GroupBox24 = New GroupBox()
        Me.Out_S_SCI_DD601 = New SubS_LC_SRPackage.Out_S_SCI_DD60()
        Me.T46out_Con_Other_PDI_Version_Request1 = New SubS_LC_SRPackage.T46out_Con_Other_PDI_Version_Request()
        Me.Label85 = New Label()
        Me.Label86 = New Label()
        Me.Label87 = New Label()
        Me.GroupBox26 = New GroupBox()
        Me.Out_S_SCI_T61 = New SubS_LC_SRPackage.Out_S_SCI_T6()
        Me.Out_S_SCI_T121 = New SubS_LC_SRPackage.Out_S_SCI_T12()
        Me.Label88 = New Label()
        Me.Label89 = New Label()
        Me.TabPage10 = New TabPage()
        Me.RichTextBox1 = New RichTextBox()
        Me.TabControl1 = New TabControl()
        Me.TabPage1 = New TabPage()
        Me.Label77 = New Label()
        Me.In_F_SCI_LC_D551 = New SubS_LC_SRPackage.In_F_SCI_LC_D55()
        Me.Label75 = New Label()
        Me.In_F_LC_D831 = New SubS_LC_SRPackage.In_F_LC_D83()
        Me.D67in_Con_Use_Isolation1 = New SubS_LC_SRPackage.D67in_Con_Use_Isolation()
        Me.D65in_Con_Use_Pre_Activation1 = New SubS_LC_SRPackage.D65in_Con_Use_Pre_Activation()
        Me.Label36 = New Label()
        Me.In_F_LC_D1991 = New SubS_LC_SRPackage.In_F_LC_D199()
        Me.Label34 = New Label()
        Me.In_F_LC_D1981 = New SubS_LC_SRPackage.In_F_LC_D198()
        Me.Label17 = New Label()
        Me.Label24 = New Label()
        Me.In_F_LC_D661 = New SubS_LC_SRPackage.In_F_LC_D66()
        Me.In_F_LC_D681 = New SubS_LC_SRPackage.In_F_LC_D68()
        Me.Label23 = New Label()
        Me.Label11 = New Label()
        Me.In_F_SCI_LC_DT1181 = New SubS_LC_SRPackage.In_F_SCI_LC_D108()
        Me.Label10 = New Label()
        Me.Label9 = New Label()
        Me.In_F_LC_D641 = New SubS_LC_SRPackage.In_F_LC_D64()
        Me.Label8 = New Label()
        Me.In_F_LC_D631 = New SubS_LC_SRPackage.In_F_LC_D63()
        Me.Label7 = New Label()
        Me.In_F_LC_D621 = New SubS_LC_SRPackage.In_F_LC_D62()
        Me.Label6 = New Label()
        Me.In_F_LC_D611 = New SubS_LC_SRPackage.In_F_LC_D61()
        Me.TabPage2 = New TabPage()
        Me.In_F_LC_D321 = New SubS_LC_SRPackage.In_F_LC_D32()
        Me.GroupBox18 = New GroupBox()
        Me.Label25 = New Label()
        Me.In_D821 = New SubS_LC_SRPackage.In_D82()
        Me.Label21 = New Label()
        Me.In_D811 = New SubS_LC_SRPackage.In_D81()
        Me.GroupBox17 = New GroupBox()
        Me.T60in1 = New SubS_LC_SRPackage.T60in()
        Me.Label29 = New Label()
        Me.GroupBox16 = New GroupBox()
        Me.Label74 = New Label()
        Me.In_F_LC_D331 = New SubS_LC_SRPackage.In_F_LC_D33()
        Me.Label73 = New Label()
        Me.Label72 = New Label()
        Me.In_F_LC_D311 = New SubS_LC_SRPackage.In_F_LC_D31()
        Me.Label26 = New Label()
        Me.In_F_LC_DT301 = New SubS_LC_SRPackage.In_F_LC_DT30()
        Me.GroupBox14 = New GroupBox()
        Me.Label22 = New Label()
        Me.In_F_SCI_LC_DT1081 = New SubS_LC_SRPackage.In_F_SCI_LC_DT108()
        Me.GroupBox13 = New GroupBox()
        Me.In_S_SCI_LC_DT31 = New SubS_LC_SRPackage.In_S_SCI_LC_DT3()
        Me.Label20 = New Label()
        Me.In_S_SCI_LC_DT41 = New SubS_LC_SRPackage.In_S_SCI_LC_DT4()
        Me.Label19 = New Label()
        Me.In_S_SCI_LC_T41 = New SubS_LC_SRPackage.In_S_SCI_LC_T4()
        Me.Label16 = New Label()
        Me.In_S_SCI_LC_T21 = New SubS_LC_SRPackage.In_S_SCI_LC_T2()
        Me.Label15 = New Label()
        Me.In_S_SCI_LC_T32 = New SubS_LC_SRPackage.In_S_SCI_LC_T3()
        Me.Label33 = New Label()
        Me.In_S_SCI_LC_DT11 = New SubS_LC_SRPackage.In_S_SCI_LC_DT1()
        Me.Label14 = New Label()
        Me.Label32 = New Label()
        Me.In_S_SCI_LC_T11 = New SubS_LC_SRPackage.In_S_SCI_LC_T1()
        Me.TabPage3 = New TabPage()
        Me.GroupBox3 = New GroupBox()
        Me.In_SMI_T101 = New SubS_LC_SRPackage.In_SMI_T10()
        Me.In_SMI_T91 = New SubS_LC_SRPackage.In_SMI_T9()
        Me.In_SMI_T81 = New SubS_LC_SRPackage.In_SMI_T8()
        Me.In_SMI_T71 = New SubS_LC_SRPackage.In_SMI_T7()
        Me.Label12 = New Label()
        Me.Label28 = New Label()
        Me.Label13 = New Label()
        Me.Label18 = New Label()
        Me.GroupBox4 = New GroupBox()
        Me.In_F_EST_D201 = New SubS_LC_SRPackage.In_F_EST_D20()
        Me.Label27 = New Label()
        Me.TabPage4 = New TabPage()
        Me.Label1 = New Label()
        Me.GroupBox5 = New GroupBox()
        Me.GroupBox7 = New GroupBox()
        Me.T49in_Enable_Or_Connect_PDI_EfeS1 = New SubS_LC_SRPackage.T49in_Enable_Or_Connect_PDI_EfeS()
        Me.T48in_Disable_Or_Disconnect_PDI_EfeS1 = New SubS_LC_SRPackage.T48in_Disable_Or_Disconnect_PDI_EfeS()
        Me.T45in_Reset_Severe_Error1 = New SubS_LC_SRPackage.T45in_Reset_Severe_Error()
        Me.T44in_Initiate_Maintenance1 = New SubS_LC_SRPackage.T44in_Initiate_Maintenance()
        Me.Label2 = New Label()
        Me.Label3 = New Label()
        Me.Label4 = New Label()
        Me.Label5 = New Label()
        Me.GroupBox28 = New GroupBox()
        Me.In_S_SCI_T221 = New SubS_LC_SRPackage.In_S_SCI_T22()
        Me.In_S_SCI_T211 = New SubS_LC_SRPackage.In_S_SCI_T21()
        Me.In_S_SCI_T201 = New SubS_LC_SRPackage.In_S_SCI_T20()
        Me.Label109 = New Label()
        Me.Label111 = New Label()
        Me.Label112 = New Label()
        Me.GroupBox6 = New GroupBox()
        Me.T47in_Con_Other_PDI_Version_Available1 = New SubS_LC_SRPackage.T47in_Con_Other_PDI_Version_Available()
        Me.D4in_Con_Checksum_Data1 = New SubS_LC_SRPackage.D4in_Con_Checksum_Data()
        Me.D3in_Con_PDI_Version1 = New SubS_LC_SRPackage.D3in_Con_PDI_Version()
        Me.D2in_Con_tmax_PDI_Connection1 = New SubS_LC_SRPackage.D2in_Con_tmax_PDI_Connection()
        Me.In_S_SCI_D391 = New SubS_LC_SRPackage.In_S_SCI_D39()
        Me.Label30 = New Label()
        Me.Label31 = New Label()
        Me.Label55 = New Label()
        Me.Label56 = New Label()
        Me.Label57 = New Label()
        Me.GroupBox8 = New GroupBox()
        Me.GroupBox9 = New GroupBox()
        Me.In_F_EST_T71 = New SubS_LC_SRPackage.In_F_EST_T7()
        Me.In_F_EST_T51 = New SubS_LC_SRPackage.In_F_EST_T5()
        Me.In_F_EST_T41 = New SubS_LC_SRPackage.In_F_EST_T4()
        Me.In_F_EST_T31 = New SubS_LC_SRPackage.In_F_EST_T3()
        Me.In_F_EST_T21 = New SubS_LC_SRPackage.In_F_EST_T2()
        Me.In_F_EST_T11 = New SubS_LC_SRPackage.In_F_EST_T1()
        Me.In_F_EST_D211 = New SubS_LC_SRPackage.In_F_EST_D21()
        Me.Label58 = New Label()
        Me.Label59 = New Label()
        Me.Label60 = New Label()
        Me.Label61 = New Label()
        Me.Label62 = New Label()
        Me.Label63 = New Label()
        Me.Label64 = New Label()
        Me.GroupBox10 = New GroupBox()
        Me.In_F_SCI_T221 = New SubS_LC_SRPackage.In_F_SCI_T22()
        Me.In_F_SCI_T211 = New SubS_LC_SRPackage.In_F_SCI_T21()
        Me.In_F_SCI_T201 = New SubS_LC_SRPackage.In_F_SCI_T20()
        Me.Label65 = New Label()
        Me.Label66 = New Label()
        Me.Label67 = New Label()
        Me.GroupBox11 = New GroupBox()
        Me.In_S_SCI_D41 = New SubS_LC_SRPackage.In_S_SCI_D4()
        Me.In_S_SCI_D31 = New SubS_LC_SRPackage.In_S_SCI_D3()
        Me.Label68 = New Label()
        Me.Label76 = New Label()
        Me.GroupBox12 = New GroupBox()
        Me.GroupBox23 = New GroupBox()
        Me.In_S_SCI_T101 = New SubS_LC_SRPackage.In_S_SCI_T10()
        Me.In_S_SCI_T51 = New SubS_LC_SRPackage.In_S_SCI_T5()
        Me.Label78 = New Label()
        Me.Label79 = New Label()
        Me.GroupBox2 = New GroupBox()
        Me.SySimControlBar_SubS_LX_SR1 = New SubS_LC_SRPackage.SySimControlBar_SubS_LC_SR()
        Me.Panel1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        CType(Me.Out_S_SCI_LC_T111, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Out_S_SCI_LC_T101, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Out_S_SCI_LC_T91, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Out_S_SCI_LC_T81, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Out_S_SCI_LC_T71, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Out_S_SCI_LC_T61, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Out_S_SCI_LC_T51, ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        CType(Me.T34out1, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T33out1, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T32out1, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T31out1, ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage9.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        CType(Me.Out_F_SCI_T121, ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        CType(Me.T46out_Con_Other_PDI_Version_Request1, ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox26.SuspendLayout()
        CType(Me.Out_S_SCI_T61, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Out_S_SCI_T121, ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage10.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.In_F_SCI_LC_D551, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.In_F_LC_D831, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D67in_Con_Use_Isolation1, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D65in_Con_Use_Pre_Activation1, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.In_F_LC_D661, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.In_F_SCI_LC_DT1181, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.In_F_LC_D641, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.In_F_LC_D631, ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.In_F_LC_D321, ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        CType(Me.T60in1, ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox16.SuspendLayout()
        CType(Me.In_F_LC_D311, ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.In_F_EST_D201, ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.In_S_SCI_D391, ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = SystemColors.ControlLightLight
        Me.Panel1.Controls.Add(Me.TabControl2)
        Me.Panel1.Location = New Point(651, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New Size(572, 636)
        Me.Panel1.TabIndex = 2
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Controls.Add(Me.TabPage9)
        Me.TabControl2.Controls.Add(Me.TabPage10)
        Me.TabControl2.Location = New Point(3, 18)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New Size(566, 615)
        Me.TabControl2.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox15)
        Me.TabPage5.Controls.Add(Me.GroupBox20)
        Me.TabPage5.Controls.Add(Me.GroupBox19)
        Me.TabPage5.Location = New Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New Padding(3)
        Me.TabPage5.Size = New Size(558, 589)
        Me.TabPage5.TabIndex = 0
        Me.TabPage5.Text = "LC Functions"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Out_S_SCI_LC_DT611)
        Me.GroupBox15.Controls.Add(Me.Out_S_SCI_LC_DT621)
        Me.GroupBox15.Controls.Add(Me.Label50)
        Me.GroupBox15.Controls.Add(Me.Label48)
        Me.GroupBox15.Controls.Add(Me.Out_S_SCI_LC_DT711)
        Me.GroupBox15.Controls.Add(Me.Out_S_SCI_LC_DT721)
        Me.GroupBox15.Controls.Add(Me.Out_S_SCI_LC_DT111)
        Me.GroupBox15.Controls.Add(Me.Out_S_SCI_LC_T111)
        Me.GroupBox15.Controls.Add(Me.Out_S_SCI_LC_DT101)
        Me.GroupBox15.Controls.Add(Me.Out_S_SCI_LC_T101)
        Me.GroupBox15.Controls.Add(Me.Out_S_SCI_LC_T91)
        Me.GroupBox15.Controls.Add(Me.Out_S_SCI_LC_DT81)
        Me.GroupBox15.Controls.Add(Me.Out_S_SCI_LC_T81)
        Me.GroupBox15.Controls.Add(Me.Out_S_SCI_LC_T71)
        Me.GroupBox15.Controls.Add(Me.Label71)
        Me.GroupBox15.Controls.Add(Me.Out_S_SCI_LC_T61)
        Me.GroupBox15.Controls.Add(Me.Out_S_SCI_LC_T51)
        Me.GroupBox15.Controls.Add(Me.Label69)
        Me.GroupBox15.Controls.Add(Me.Out_S_SCI_LC_DT51)
        Me.GroupBox15.Controls.Add(Me.Out_d911)
        Me.GroupBox15.Controls.Add(Me.Label35)
        Me.GroupBox15.Controls.Add(Me.Label47)
        Me.GroupBox15.Controls.Add(Me.Label37)
        Me.GroupBox15.Controls.Add(Me.Label46)
        Me.GroupBox15.Controls.Add(Me.Label38)
        Me.GroupBox15.Controls.Add(Me.Label45)
        Me.GroupBox15.Controls.Add(Me.Label39)
        Me.GroupBox15.Controls.Add(Me.Label44)
        Me.GroupBox15.Controls.Add(Me.Label40)
        Me.GroupBox15.Controls.Add(Me.Label41)
        Me.GroupBox15.Controls.Add(Me.Label43)
        Me.GroupBox15.Controls.Add(Me.Label42)
        Me.GroupBox15.Location = New Point(3, 6)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New Size(546, 386)
        Me.GroupBox15.TabIndex = 54
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Subsystem - Electronic Interlocking"
        '
        'Out_S_SCI_LC_DT611
        '
        Me.Out_S_SCI_LC_DT611.Location = New Point(268, 72)
        Me.Out_S_SCI_LC_DT611.Name = "Out_S_SCI_LC_DT611"
        Me.Out_S_SCI_LC_DT611.Size = New Size(203, 20)
        Me.Out_S_SCI_LC_DT611.SySimTooltip = "Out_S_SCI_LC_DT61:OutputTextBox"
        Me.Out_S_SCI_LC_DT611.TabIndex = 68
        '
        'Out_S_SCI_LC_DT621
        '
        Me.Out_S_SCI_LC_DT621.Location = New Point(268, 111)
        Me.Out_S_SCI_LC_DT621.Name = "Out_S_SCI_LC_DT621"
        Me.Out_S_SCI_LC_DT621.Size = New Size(203, 20)
        Me.Out_S_SCI_LC_DT621.SySimTooltip = "Out_S_SCI_LC_DT62:OutputTextBox"
        Me.Out_S_SCI_LC_DT621.TabIndex = 67
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New Point(265, 95)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New Size(279, 13)
        Me.Label50.TabIndex = 66
        Me.Label50.Text = "d62out_Msg_LC_Monitoring_Status_Changed_Parameter"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New Point(10, 144)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New Size(221, 13)
        Me.Label48.TabIndex = 65
        Me.Label48.Text = "d71out_Msg_LC_Failure_Status_Non_Critical"
        '
        'Out_S_SCI_LC_DT711
        '
        Me.Out_S_SCI_LC_DT711.Location = New Point(13, 160)
        Me.Out_S_SCI_LC_DT711.Name = "Out_S_SCI_LC_DT711"
        Me.Out_S_SCI_LC_DT711.Size = New Size(203, 20)
        Me.Out_S_SCI_LC_DT711.SySimTooltip = "Out_S_SCI_LC_DT71:OutputTextBox"
        Me.Out_S_SCI_LC_DT711.TabIndex = 64
        '
        'Out_S_SCI_LC_DT721
        '
        Me.Out_S_SCI_LC_DT721.Location = New Point(13, 198)
        Me.Out_S_SCI_LC_DT721.Name = "Out_S_SCI_LC_DT721"
        Me.Out_S_SCI_LC_DT721.Size = New Size(203, 20)
        Me.Out_S_SCI_LC_DT721.SySimTooltip = "Out_S_SCI_LC_DT72:OutputTextBox"
        Me.Out_S_SCI_LC_DT721.TabIndex = 63
        '
        'Out_S_SCI_LC_DT111
        '
        Me.Out_S_SCI_LC_DT111.Location = New Point(268, 356)
        Me.Out_S_SCI_LC_DT111.Name = "Out_S_SCI_LC_DT111"
        Me.Out_S_SCI_LC_DT111.Size = New Size(203, 20)
        Me.Out_S_SCI_LC_DT111.SySimTooltip = "Out_S_SCI_LC_DT11:OutputTextBox"
        Me.Out_S_SCI_LC_DT111.TabIndex = 62
        '
        'Out_S_SCI_LC_T111
        '
        Me.Out_S_SCI_LC_T111.BackColor = Color.DarkGray
        Me.Out_S_SCI_LC_T111.BorderStyle = BorderStyle.FixedSingle
        Me.Out_S_SCI_LC_T111.Location = New Point(268, 307)
        Me.Out_S_SCI_LC_T111.Name = "Out_S_SCI_LC_T111"
        Me.Out_S_SCI_LC_T111.Size = New Size(30, 30)
        Me.Out_S_SCI_LC_T111.SySimTooltip = "Out_S_SCI_LC_T11:PulseIndicator"
        Me.Out_S_SCI_LC_T111.TabIndex = 61
        Me.Out_S_SCI_LC_T111.TabStop = False
        '
        'Out_S_SCI_LC_DT101
        '
        Me.Out_S_SCI_LC_DT101.Location = New Point(268, 278)
        Me.Out_S_SCI_LC_DT101.Name = "Out_S_SCI_LC_DT101"
        Me.Out_S_SCI_LC_DT101.Size = New Size(203, 20)
        Me.Out_S_SCI_LC_DT101.SySimTooltip = "Out_S_SCI_LC_DT10:OutputTextBox"
        Me.Out_S_SCI_LC_DT101.TabIndex = 60
        '
        'Out_S_SCI_LC_T101
        '
        Me.Out_S_SCI_LC_T101.BackColor = Color.DarkGray
        Me.Out_S_SCI_LC_T101.BorderStyle = BorderStyle.FixedSingle
        Me.Out_S_SCI_LC_T101.Location = New Point(268, 231)
        Me.Out_S_SCI_LC_T101.Name = "Out_S_SCI_LC_T101"
        Me.Out_S_SCI_LC_T101.Size = New Size(30, 30)
        Me.Out_S_SCI_LC_T101.SySimTooltip = "Out_S_SCI_LC_T10:PulseIndicator"
        Me.Out_S_SCI_LC_T101.TabIndex = 59
        Me.Out_S_SCI_LC_T101.TabStop = False
        '
        'Out_S_SCI_LC_T91
        '
        Me.Out_S_SCI_LC_T91.BackColor = Color.DarkGray
        Me.Out_S_SCI_LC_T91.BorderStyle = BorderStyle.FixedSingle
        Me.Out_S_SCI_LC_T91.Location = New Point(13, 231)
        Me.Out_S_SCI_LC_T91.Name = "Out_S_SCI_LC_T91"
        Me.Out_S_SCI_LC_T91.Size = New Size(30, 30)
        Me.Out_S_SCI_LC_T91.SySimTooltip = "Out_S_SCI_LC_T9:PulseIndicator"
        Me.Out_S_SCI_LC_T91.TabIndex = 58
        Me.Out_S_SCI_LC_T91.TabStop = False
        '
        'Out_S_SCI_LC_DT81
        '
        Me.Out_S_SCI_LC_DT81.Location = New Point(268, 195)
        Me.Out_S_SCI_LC_DT81.Name = "Out_S_SCI_LC_DT81"
        Me.Out_S_SCI_LC_DT81.Size = New Size(203, 20)
        Me.Out_S_SCI_LC_DT81.SySimTooltip = "Out_S_SCI_LC_DT8:OutputTextBox"
        Me.Out_S_SCI_LC_DT81.TabIndex = 57
        '
        'Out_S_SCI_LC_T81
        '
        Me.Out_S_SCI_LC_T81.BackColor = Color.DarkGray
        Me.Out_S_SCI_LC_T81.BorderStyle = BorderStyle.FixedSingle
        Me.Out_S_SCI_LC_T81.Location = New Point(268, 143)
        Me.Out_S_SCI_LC_T81.Name = "Out_S_SCI_LC_T81"
        Me.Out_S_SCI_LC_T81.Size = New Size(30, 30)
        Me.Out_S_SCI_LC_T81.SySimTooltip = "Out_S_SCI_LC_T8:PulseIndicator"
        Me.Out_S_SCI_LC_T81.TabIndex = 56
        Me.Out_S_SCI_LC_T81.TabStop = False
        '
        'Out_S_SCI_LC_T71
        '
        Me.Out_S_SCI_LC_T71.BackColor = Color.DarkGray
        Me.Out_S_SCI_LC_T71.BorderStyle = BorderStyle.FixedSingle
        Me.Out_S_SCI_LC_T71.Location = New Point(13, 107)
        Me.Out_S_SCI_LC_T71.Name = "Out_S_SCI_LC_T71"
        Me.Out_S_SCI_LC_T71.Size = New Size(30, 30)
        Me.Out_S_SCI_LC_T71.SySimTooltip = "Out_S_SCI_LC_T7:PulseIndicator"
        Me.Out_S_SCI_LC_T71.TabIndex = 54
        Me.Out_S_SCI_LC_T71.TabStop = False
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New Point(304, 27)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New Size(167, 13)
        Me.Label71.TabIndex = 53
        Me.Label71.Text = "t6out_Msg_LC_Monitoring_Status"
        '
        'Out_S_SCI_LC_T61
        '
        Me.Out_S_SCI_LC_T61.BackColor = Color.DarkGray
        Me.Out_S_SCI_LC_T61.BorderStyle = BorderStyle.FixedSingle
        Me.Out_S_SCI_LC_T61.Location = New Point(268, 18)
        Me.Out_S_SCI_LC_T61.Name = "Out_S_SCI_LC_T61"
        Me.Out_S_SCI_LC_T61.Size = New Size(30, 30)
        Me.Out_S_SCI_LC_T61.SySimTooltip = "Out_S_SCI_LC_T6:PulseIndicator"
        Me.Out_S_SCI_LC_T61.TabIndex = 52
        Me.Out_S_SCI_LC_T61.TabStop = False
        '
        'Out_S_SCI_LC_T51
        '
        Me.Out_S_SCI_LC_T51.BackColor = Color.DarkGray
        Me.Out_S_SCI_LC_T51.BorderStyle = BorderStyle.FixedSingle
        Me.Out_S_SCI_LC_T51.Location = New Point(13, 19)
        Me.Out_S_SCI_LC_T51.Name = "Out_S_SCI_LC_T51"
        Me.Out_S_SCI_LC_T51.Size = New Size(30, 30)
        Me.Out_S_SCI_LC_T51.SySimTooltip = "Out_S_SCI_LC_T5:PulseIndicator"
        Me.Out_S_SCI_LC_T51.TabIndex = 50
        Me.Out_S_SCI_LC_T51.TabStop = False
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New Point(49, 27)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New Size(167, 13)
        Me.Label69.TabIndex = 49
        Me.Label69.Text = "t5out_Msg_LC_Functional_Status"
        '
        'Out_S_SCI_LC_DT51
        '
        Me.Out_S_SCI_LC_DT51.Location = New Point(13, 72)
        Me.Out_S_SCI_LC_DT51.Name = "Out_S_SCI_LC_DT51"
        Me.Out_S_SCI_LC_DT51.Size = New Size(203, 20)
        Me.Out_S_SCI_LC_DT51.SySimTooltip = "Out_S_SCI_LC_DT5:OutputTextBox"
        Me.Out_S_SCI_LC_DT51.TabIndex = 48
        '
        'Out_d911
        '
        Me.Out_d911.Location = New Point(13, 279)
        Me.Out_d911.Name = "Out_d911"
        Me.Out_d911.Size = New Size(203, 20)
        Me.Out_d911.SySimTooltip = "Out_d91:OutputTextBox"
        Me.Out_d911.TabIndex = 47
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New Point(10, 57)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New Size(170, 13)
        Me.Label35.TabIndex = 22
        Me.Label35.Text = "d5out_Msg_LC_Functional_Status"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New Point(265, 341)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New Size(138, 13)
        Me.Label47.TabIndex = 45
        Me.Label47.Text = "d8out_Msg_Local_Request"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New Point(265, 57)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New Size(245, 13)
        Me.Label37.TabIndex = 26
        Me.Label37.Text = "d61out_Msg_LC_Monitoring_Status_Closure_timer"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New Point(304, 313)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New Size(135, 13)
        Me.Label46.TabIndex = 44
        Me.Label46.Text = "t8out_Msg_Local_Request"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New Point(49, 117)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New Size(149, 13)
        Me.Label38.TabIndex = 28
        Me.Label38.Text = "t7out_Msg_LC_Failure_Status"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New Point(265, 264)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New Size(197, 13)
        Me.Label45.TabIndex = 41
        Me.Label45.Text = "DT10_Msg_Local_Operation_Handover"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New Point(10, 183)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New Size(195, 13)
        Me.Label39.TabIndex = 30
        Me.Label39.Text = "d72out_Msg_LC_Failure_Status_Critical"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New Point(304, 243)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New Size(194, 13)
        Me.Label44.TabIndex = 40
        Me.Label44.Text = "t9out_Msg_Local_Operation_Handover"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New Point(304, 154)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New Size(195, 13)
        Me.Label40.TabIndex = 32
        Me.Label40.Text = "t18out_Msg_Detection_Element_Status"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New Point(265, 181)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New Size(198, 13)
        Me.Label41.TabIndex = 33
        Me.Label41.Text = "d18out_Msg_Detection_Element_Status"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New Point(10, 264)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New Size(202, 13)
        Me.Label43.TabIndex = 37
        Me.Label43.Text = "d91out_Msg_Obstacle_Detection_Status"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New Point(49, 243)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New Size(199, 13)
        Me.Label42.TabIndex = 36
        Me.Label42.Text = "t91out_Msg_Obstacle_Detection_Status"
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.Out_D801)
        Me.GroupBox20.Controls.Add(Me.Label52)
        Me.GroupBox20.Location = New Point(3, 492)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New Size(546, 59)
        Me.GroupBox20.TabIndex = 53
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Local Operator"
        '
        'Out_D801
        '
        Me.Out_D801.Location = New Point(13, 33)
        Me.Out_D801.Name = "Out_D801"
        Me.Out_D801.Size = New Size(203, 20)
        Me.Out_D801.SySimTooltip = "Out_D80:OutputTextBox"
        Me.Out_D801.TabIndex = 56
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New Point(10, 17)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New Size(278, 13)
        Me.Label52.TabIndex = 55
        Me.Label52.Text = "D80out_Command_Handover_To_local_Operation_State"
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.Label54)
        Me.GroupBox19.Controls.Add(Me.T34out1)
        Me.GroupBox19.Controls.Add(Me.Label53)
        Me.GroupBox19.Controls.Add(Me.T33out1)
        Me.GroupBox19.Controls.Add(Me.Label51)
        Me.GroupBox19.Controls.Add(Me.T32out1)
        Me.GroupBox19.Controls.Add(Me.T31out1)
        Me.GroupBox19.Controls.Add(Me.Label49)
        Me.GroupBox19.Location = New Point(3, 398)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New Size(546, 88)
        Me.GroupBox19.TabIndex = 52
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "LCPF"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New Point(304, 63)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New Size(193, 13)
        Me.Label54.TabIndex = 57
        Me.Label54.Text = "T34out_National_Specific_State_LCPF"
        '
        'T34out1
        '
        Me.T34out1.BackColor = Color.DarkGray
        Me.T34out1.BorderStyle = BorderStyle.FixedSingle
        Me.T34out1.Location = New Point(268, 54)
        Me.T34out1.Name = "T34out1"
        Me.T34out1.Size = New Size(30, 30)
        Me.T34out1.SySimTooltip = "T34out:PulseIndicator"
        Me.T34out1.TabIndex = 56
        Me.T34out1.TabStop = False
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New Point(304, 26)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New Size(140, 13)
        Me.Label53.TabIndex = 55
        Me.Label53.Text = "T33out_Pre_Activate_LCPF"
        '
        'T33out1
        '
        Me.T33out1.BackColor = Color.DarkGray
        Me.T33out1.BorderStyle = BorderStyle.FixedSingle
        Me.T33out1.Location = New Point(268, 19)
        Me.T33out1.Name = "T33out1"
        Me.T33out1.Size = New Size(30, 30)
        Me.T33out1.SySimTooltip = "T33out:PulseIndicator"
        Me.T33out1.TabIndex = 54
        Me.T33out1.TabStop = False
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New Point(43, 63)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New Size(131, 13)
        Me.Label51.TabIndex = 53
        Me.Label51.Text = "T32out_Deactivate_LCPF"
        '
        'T32out1
        '
        Me.T32out1.BackColor = Color.DarkGray
        Me.T32out1.BorderStyle = BorderStyle.FixedSingle
        Me.T32out1.Location = New Point(7, 55)
        Me.T32out1.Name = "T32out1"
        Me.T32out1.Size = New Size(30, 30)
        Me.T32out1.SySimTooltip = "T32out:PulseIndicator"
        Me.T32out1.TabIndex = 52
        Me.T32out1.TabStop = False
        '
        'T31out1
        '
        Me.T31out1.BackColor = Color.DarkGray
        Me.T31out1.BorderStyle = BorderStyle.FixedSingle
        Me.T31out1.Location = New Point(7, 19)
        Me.T31out1.Name = "T31out1"
        Me.T31out1.Size = New Size(30, 30)
        Me.T31out1.SySimTooltip = "T31out:PulseIndicator"
        Me.T31out1.TabIndex = 51
        Me.T31out1.TabStop = False
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New Point(43, 26)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New Size(118, 13)
        Me.Label49.TabIndex = 50
        Me.Label49.Text = "T31out_Activate_LCPF"
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.GroupBox25)
        Me.TabPage9.Controls.Add(Me.GroupBox22)
        Me.TabPage9.Location = New Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New Size(558, 589)
        Me.TabPage9.TabIndex = 4
        Me.TabPage9.Text = "Generic"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'GroupBox25
        '
        Me.GroupBox25.BackColor = SystemColors.ControlLightLight
        Me.GroupBox25.Controls.Add(Me.Out_S_SCI_d501)
        Me.GroupBox25.Controls.Add(Me.GroupBox1)
        Me.GroupBox25.Controls.Add(Me.GroupBox21)
        Me.GroupBox25.Controls.Add(Me.Label84)
        Me.GroupBox25.Location = New Point(277, 3)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New Size(268, 545)
        Me.GroupBox25.TabIndex = 39
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Subsystem - XX EfeS (Secondary)"
        '
        'Out_S_SCI_d501
        '
        Me.Out_S_SCI_d501.Location = New Point(6, 35)
        Me.Out_S_SCI_d501.Name = "Out_S_SCI_d501"
        Me.Out_S_SCI_d501.Size = New Size(254, 20)
        Me.Out_S_SCI_d501.SySimTooltip = "Out_S_SCI_d50:OutputTextBox"
        Me.Out_S_SCI_d501.TabIndex = 41
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.Out_S_SCI_d601)
        Me.GroupBox1.Controls.Add(Me.Label70)
        Me.GroupBox1.Controls.Add(Me.Out_F_EST_D511)
        Me.GroupBox1.Controls.Add(Me.Out_F_EST_d521)
        Me.GroupBox1.Controls.Add(Me.Label80)
        Me.GroupBox1.Controls.Add(Me.Label81)
        Me.GroupBox1.Controls.Add(Me.Label82)
        Me.GroupBox1.Location = New Point(6, 348)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New Size(255, 191)
        Me.GroupBox1.TabIndex = 40
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Internal System State"
        '
        'Out_S_SCI_d601
        '
        Me.Out_S_SCI_d601.Location = New Point(6, 165)
        Me.Out_S_SCI_d601.Name = "Out_S_SCI_d601"
        Me.Out_S_SCI_d601.Size = New Size(243, 20)
        Me.Out_S_SCI_d601.SySimTooltip = "Out_S_SCI_d60:OutputTextBox"
        Me.Out_S_SCI_d601.TabIndex = 63
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New Point(9, 147)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New Size(139, 13)
        Me.Label70.TabIndex = 62
        Me.Label70.Text = "d60out_PDI_Close_Reason"
        '
        'Out_F_EST_D511
        '
        Me.Out_F_EST_D511.Location = New Point(6, 46)
        Me.Out_F_EST_D511.Name = "Out_F_EST_D511"
        Me.Out_F_EST_D511.Size = New Size(243, 20)
        Me.Out_F_EST_D511.SySimTooltip = "Out_F_EST_D51:OutputTextBox"
        Me.Out_F_EST_D511.TabIndex = 61
        '
        'Out_F_EST_d521
        '
        Me.Out_F_EST_d521.Location = New Point(6, 101)
        Me.Out_F_EST_d521.Name = "Out_F_EST_d521"
        Me.Out_F_EST_d521.Size = New Size(243, 20)
        Me.Out_F_EST_d521.SySimTooltip = "Out_F_EST_d52:OutputTextBox"
        Me.Out_F_EST_d521.TabIndex = 60
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New Point(6, 124)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New Size(130, 13)
        Me.Label80.TabIndex = 59
        Me.Label80.Text = "Substate of INITIALISING"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New Point(9, 80)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New Size(165, 13)
        Me.Label81.TabIndex = 56
        Me.Label81.Text = "d52out_EST_EfeS_init_SubState"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New Point(9, 24)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New Size(129, 13)
        Me.Label82.TabIndex = 51
        Me.Label82.Text = "D51out_EST_EfeS_State"
        '
        'GroupBox21
        '
        Me.GroupBox21.BackColor = SystemColors.ControlLightLight
        Me.GroupBox21.Controls.Add(Me.Out_F_SCI_T121)
        Me.GroupBox21.Controls.Add(Me.Label83)
        Me.GroupBox21.Location = New Point(5, 65)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New Size(255, 95)
        Me.GroupBox21.TabIndex = 21
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "SCP (SAP_SubS_XX_SCP)"
        '
        'Out_F_SCI_T121
        '
        Me.Out_F_SCI_T121.BackColor = Color.DarkGray
        Me.Out_F_SCI_T121.BorderStyle = BorderStyle.FixedSingle
        Me.Out_F_SCI_T121.Location = New Point(10, 52)
        Me.Out_F_SCI_T121.Name = "Out_F_SCI_T121"
        Me.Out_F_SCI_T121.Size = New Size(30, 30)
        Me.Out_F_SCI_T121.SySimTooltip = "Out_F_SCI_T12:PulseIndicator"
        Me.Out_F_SCI_T121.TabIndex = 35
        Me.Out_F_SCI_T121.TabStop = False
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New Point(46, 61)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New Size(181, 13)
        Me.Label83.TabIndex = 34
        Me.Label83.Text = "T12out_Terminate_SCP_Connection"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New Point(9, 18)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New Size(155, 13)
        Me.Label84.TabIndex = 34
        Me.Label84.Text = "d50out_PDI_Connection_State"
        '
        'GroupBox22
        '
        Me.GroupBox22.BackColor = SystemColors.ControlLightLight
        Me.GroupBox22.Controls.Add(Me.Out_S_SCI_LC_DT1042)
        Me.GroupBox22.Controls.Add(Me.GroupBox24)
        Me.GroupBox22.Controls.Add(Me.Label87)
        Me.GroupBox22.Controls.Add(Me.GroupBox26)
        Me.GroupBox22.Location = New Point(3, 3)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New Size(268, 545)
        Me.GroupBox22.TabIndex = 38
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Subsystem - Electronic Interlocking (Primary)"
        '
        'Out_S_SCI_LC_DT1042
        '
        Me.Out_S_SCI_LC_DT1042.Location = New Point(6, 35)
        Me.Out_S_SCI_LC_DT1042.Name = "Out_S_SCI_LC_DT1042"
        Me.Out_S_SCI_LC_DT1042.Size = New Size(254, 20)
        Me.Out_S_SCI_LC_DT1042.SySimTooltip = "Out_S_SCI_LC_DT104:OutputTextBox"
        Me.Out_S_SCI_LC_DT1042.TabIndex = 58
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.Out_S_SCI_DD601)
        Me.GroupBox24.Controls.Add(Me.T46out_Con_Other_PDI_Version_Request1)
        Me.GroupBox24.Controls.Add(Me.Label85)
        Me.GroupBox24.Controls.Add(Me.Label86)
        Me.GroupBox24.Location = New Point(6, 358)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New Size(255, 106)
        Me.GroupBox24.TabIndex = 57
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Internal State (S_SCI_EfeS_Prim)"
        '
        'Out_S_SCI_DD601
        '
        Me.Out_S_SCI_DD601.Location = New Point(8, 80)
        Me.Out_S_SCI_DD601.Name = "Out_S_SCI_DD601"
        Me.Out_S_SCI_DD601.Size = New Size(128, 20)
        Me.Out_S_SCI_DD601.SySimTooltip = "Out_S_SCI_DD60:OutputTextBox"
        Me.Out_S_SCI_DD601.TabIndex = 61
        '
        'T46out_Con_Other_PDI_Version_Request1
        '
        Me.T46out_Con_Other_PDI_Version_Request1.BackColor = Color.DarkGray
        Me.T46out_Con_Other_PDI_Version_Request1.BorderStyle = BorderStyle.FixedSingle
        Me.T46out_Con_Other_PDI_Version_Request1.Location = New Point(8, 25)
        Me.T46out_Con_Other_PDI_Version_Request1.Name = "T46out_Con_Other_PDI_Version_Request1"
        Me.T46out_Con_Other_PDI_Version_Request1.Size = New Size(30, 30)
        Me.T46out_Con_Other_PDI_Version_Request1.SySimTooltip = "T46out_Con_Other_PDI_Version_Request:PulseIndicator"
        Me.T46out_Con_Other_PDI_Version_Request1.TabIndex = 60
        Me.T46out_Con_Other_PDI_Version_Request1.TabStop = False
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New Point(3, 64)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New Size(139, 13)
        Me.Label85.TabIndex = 59
        Me.Label85.Text = "d60out_PDI_Close_Reason"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New Point(47, 33)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New Size(209, 13)
        Me.Label86.TabIndex = 57
        Me.Label86.Text = "T46out_Con_Other_PDI_Version_Request"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New Point(9, 18)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New Size(155, 13)
        Me.Label87.TabIndex = 53
        Me.Label87.Text = "d50out_PDI_Connection_State"
        '
        'GroupBox26
        '
        Me.GroupBox26.BackColor = SystemColors.ControlLightLight
        Me.GroupBox26.Controls.Add(Me.Out_S_SCI_T61)
        Me.GroupBox26.Controls.Add(Me.Out_S_SCI_T121)
        Me.GroupBox26.Controls.Add(Me.Label88)
        Me.GroupBox26.Controls.Add(Me.Label89)
        Me.GroupBox26.Location = New Point(6, 65)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New Size(256, 95)
        Me.GroupBox26.TabIndex = 20
        Me.GroupBox26.TabStop = False
        Me.GroupBox26.Text = "SCP (SAP_SubS_EIL_SCP)"
        '
        'Out_S_SCI_T61
        '
        Me.Out_S_SCI_T61.BackColor = Color.DarkGray
        Me.Out_S_SCI_T61.BorderStyle = BorderStyle.FixedSingle
        Me.Out_S_SCI_T61.Location = New Point(8, 18)
        Me.Out_S_SCI_T61.Name = "Out_S_SCI_T61"
        Me.Out_S_SCI_T61.Size = New Size(30, 30)
        Me.Out_S_SCI_T61.SySimTooltip = "Out_S_SCI_T6:PulseIndicator"
        Me.Out_S_SCI_T61.TabIndex = 47
        Me.Out_S_SCI_T61.TabStop = False
        '
        'Out_S_SCI_T121
        '
        Me.Out_S_SCI_T121.BackColor = Color.DarkGray
        Me.Out_S_SCI_T121.BorderStyle = BorderStyle.FixedSingle
        Me.Out_S_SCI_T121.Location = New Point(8, 52)
        Me.Out_S_SCI_T121.Name = "Out_S_SCI_T121"
        Me.Out_S_SCI_T121.Size = New Size(30, 30)
        Me.Out_S_SCI_T121.SySimTooltip = "Out_S_SCI_T12:PulseIndicator"
        Me.Out_S_SCI_T121.TabIndex = 46
        Me.Out_S_SCI_T121.TabStop = False
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New Point(44, 61)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New Size(166, 13)
        Me.Label88.TabIndex = 34
        Me.Label88.Text = "T12_Terminate_SCP_Connection"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New Point(44, 25)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New Size(155, 13)
        Me.Label89.TabIndex = 45
        Me.Label89.Text = "T6_Establish_SCP_Connection"
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.RichTextBox1)
        Me.TabPage10.Location = New Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New Size(558, 589)
        Me.TabPage10.TabIndex = 5
        Me.TabPage10.Text = "GUI Version"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = SystemColors.ControlLightLight
        Me.RichTextBox1.Location = New Point(3, 3)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New Size(226, 74)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = "Level Crossing (LC) GUI" & Global.Microsoft.VisualBasic.ChrW(10) & "Iteration: 5" & Global.Microsoft.VisualBasic.ChrW(10) & "PTC Model Versi" &
    "on: 25" & Global.Microsoft.VisualBasic.ChrW(10) & "Date of delivery: 30.01.2024"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New Point(6, 19)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New Size(611, 647)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label77)
        Me.TabPage1.Controls.Add(Me.In_F_SCI_LC_D551)
        Me.TabPage1.Controls.Add(Me.Label75)
        Me.TabPage1.Controls.Add(Me.In_F_LC_D831)
        Me.TabPage1.Controls.Add(Me.D67in_Con_Use_Isolation1)
        Me.TabPage1.Controls.Add(Me.D65in_Con_Use_Pre_Activation1)
        Me.TabPage1.Controls.Add(Me.Label36)
        Me.TabPage1.Controls.Add(Me.In_F_LC_D1991)
        Me.TabPage1.Controls.Add(Me.Label34)
        Me.TabPage1.Controls.Add(Me.In_F_LC_D1981)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.Label24)
        Me.TabPage1.Controls.Add(Me.In_F_LC_D661)
        Me.TabPage1.Controls.Add(Me.In_F_LC_D681)
        Me.TabPage1.Controls.Add(Me.Label23)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.In_F_SCI_LC_DT1181)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.In_F_LC_D641)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.In_F_LC_D631)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.In_F_LC_D621)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.In_F_LC_D611)
        Me.TabPage1.Location = New Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New Padding(3)
        Me.TabPage1.Size = New Size(603, 621)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Configuration"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New Point(58, 556)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New Size(165, 13)
        Me.Label77.TabIndex = 84
        Me.Label77.Text = "D55in_Con_Inital_Activate_LCPF"
        '
        'In_F_SCI_LC_D551
        '
        Me.In_F_SCI_LC_D551.Location = New Point(7, 542)
        Me.In_F_SCI_LC_D551.Maximum = 1
        Me.In_F_SCI_LC_D551.Name = "In_F_SCI_LC_D551"
        Me.In_F_SCI_LC_D551.Size = New Size(40, 45)
        Me.In_F_SCI_LC_D551.SySimTooltip = "In_F_SCI_LC_D55:BoolSlider"
        Me.In_F_SCI_LC_D551.TabIndex = 83
        Me.In_F_SCI_LC_D551.TickStyle = TickStyle.Both
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New Point(58, 503)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New Size(169, 13)
        Me.Label75.TabIndex = 82
        Me.Label75.Text = "D83in_Con_Use_Local_Operation"
        '
        'In_F_LC_D831
        '
        Me.In_F_LC_D831.Location = New Point(7, 486)
        Me.In_F_LC_D831.Maximum = 1
        Me.In_F_LC_D831.Name = "In_F_LC_D831"
        Me.In_F_LC_D831.Size = New Size(40, 45)
        Me.In_F_LC_D831.SySimTooltip = "In_F_LC_D83:BoolSlider"
        Me.In_F_LC_D831.TabIndex = 3
        Me.In_F_LC_D831.TickStyle = TickStyle.Both
        '
        'D67in_Con_Use_Isolation1
        '
        Me.D67in_Con_Use_Isolation1.Location = New Point(6, 430)
        Me.D67in_Con_Use_Isolation1.Maximum = 1
        Me.D67in_Con_Use_Isolation1.Name = "D67in_Con_Use_Isolation1"
        Me.D67in_Con_Use_Isolation1.Size = New Size(42, 45)
        Me.D67in_Con_Use_Isolation1.SySimTooltip = "D67in_Con_Use_Isolation:BoolSlider"
        Me.D67in_Con_Use_Isolation1.TabIndex = 81
        Me.D67in_Con_Use_Isolation1.TickStyle = TickStyle.Both
        '
        'D65in_Con_Use_Pre_Activation1
        '
        Me.D65in_Con_Use_Pre_Activation1.Location = New Point(6, 256)
        Me.D65in_Con_Use_Pre_Activation1.Maximum = 1
        Me.D65in_Con_Use_Pre_Activation1.Name = "D65in_Con_Use_Pre_Activation1"
        Me.D65in_Con_Use_Pre_Activation1.Size = New Size(42, 45)
        Me.D65in_Con_Use_Pre_Activation1.SySimTooltip = "D65in_Con_Use_Pre_Activation:BoolSlider"
        Me.D65in_Con_Use_Pre_Activation1.TabIndex = 80
        Me.D65in_Con_Use_Pre_Activation1.TickStyle = TickStyle.Both
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Cursor = Cursors.No
        Me.Label36.Location = New Point(230, 116)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New Size(259, 13)
        Me.Label36.TabIndex = 79
        Me.Label36.Text = "D69in_Con_LC_Failure_Status_After_Present_Failure"
        '
        'In_F_LC_D1991
        '
        Me.In_F_LC_D1991.FormattingEnabled = True
        Me.In_F_LC_D1991.Items.AddRange(New Object() {"non critical failure report", "critical failure report"})
        Me.In_F_LC_D1991.Location = New Point(6, 113)
        Me.In_F_LC_D1991.Name = "In_F_LC_D1991"
        Me.In_F_LC_D1991.Size = New Size(219, 21)
        Me.In_F_LC_D1991.SySimTooltip = "In_F_LC_D199:InputComboBox"
        Me.In_F_LC_D1991.TabIndex = 78
        Me.In_F_LC_D1991.Text = "critical failure report"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Cursor = Cursors.No
        Me.Label34.Location = New Point(230, 89)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New Size(272, 13)
        Me.Label34.TabIndex = 77
        Me.Label34.Text = "D67in_Con_LCPF_Failure_Status_After_Present_Failure"
        '
        'In_F_LC_D1981
        '
        Me.In_F_LC_D1981.FormattingEnabled = True
        Me.In_F_LC_D1981.Items.AddRange(New Object() {"non critical failure report", "critical failure report"})
        Me.In_F_LC_D1981.Location = New Point(6, 86)
        Me.In_F_LC_D1981.Name = "In_F_LC_D1981"
        Me.In_F_LC_D1981.Size = New Size(219, 21)
        Me.In_F_LC_D1981.SySimTooltip = "In_F_LC_D198:InputComboBox"
        Me.In_F_LC_D1981.TabIndex = 76
        Me.In_F_LC_D1981.Text = "critical failure report"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New Point(58, 446)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New Size(122, 13)
        Me.Label17.TabIndex = 75
        Me.Label17.Text = "D67_Con_Use_Isolation"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New Point(58, 388)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New Size(191, 13)
        Me.Label24.TabIndex = 74
        Me.Label24.Text = "D109in_Con_Use_Obstacle_Detection"
        '
        'In_F_LC_D661
        '
        Me.In_F_LC_D661.Location = New Point(6, 372)
        Me.In_F_LC_D661.Maximum = 1
        Me.In_F_LC_D661.Name = "In_F_LC_D661"
        Me.In_F_LC_D661.Size = New Size(42, 45)
        Me.In_F_LC_D661.SySimTooltip = "In_F_LC_D66:BoolSlider"
        Me.In_F_LC_D661.TabIndex = 73
        Me.In_F_LC_D661.TickStyle = TickStyle.Both
        '
        'In_F_LC_D681
        '
        Me.In_F_LC_D681.FormattingEnabled = True
        Me.In_F_LC_D681.Items.AddRange(New Object() {"no failure report", "critical failure report", "non critical failure report"})
        Me.In_F_LC_D681.Location = New Point(7, 59)
        Me.In_F_LC_D681.Name = "In_F_LC_D681"
        Me.In_F_LC_D681.Size = New Size(218, 21)
        Me.In_F_LC_D681.SySimTooltip = "In_F_LC_D68:InputComboBox"
        Me.In_F_LC_D681.TabIndex = 72
        Me.In_F_LC_D681.Text = "no failure report"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Cursor = Cursors.No
        Me.Label23.Location = New Point(230, 63)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New Size(278, 13)
        Me.Label23.TabIndex = 71
        Me.Label23.Text = "D68in_Con_Failure_Status_After_Closure_Timer_Overrun"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New Point(58, 330)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New Size(187, 13)
        Me.Label11.TabIndex = 70
        Me.Label11.Text = "D118in_Con_Use_Detection_Element"
        '
        'In_F_SCI_LC_DT1181
        '
        Me.In_F_SCI_LC_DT1181.Location = New Point(6, 314)
        Me.In_F_SCI_LC_DT1181.Maximum = 1
        Me.In_F_SCI_LC_DT1181.Name = "In_F_SCI_LC_DT1181"
        Me.In_F_SCI_LC_DT1181.Size = New Size(42, 45)
        Me.In_F_SCI_LC_DT1181.SySimTooltip = "In_F_SCI_LC_DT118:BoolSlider"
        Me.In_F_SCI_LC_DT1181.TabIndex = 69
        Me.In_F_SCI_LC_DT1181.TickStyle = TickStyle.Both
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New Point(58, 272)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New Size(152, 13)
        Me.Label10.TabIndex = 68
        Me.Label10.Text = "D65_Con_Use_Pre_Activation"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New Point(58, 214)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New Size(260, 13)
        Me.Label9.TabIndex = 67
        Me.Label9.Text = "D64in_Con_Use_PDI_Con_Loss_Deactivation_Timer"
        '
        'In_F_LC_D641
        '
        Me.In_F_LC_D641.Location = New Point(6, 198)
        Me.In_F_LC_D641.Maximum = 1
        Me.In_F_LC_D641.Name = "In_F_LC_D641"
        Me.In_F_LC_D641.Size = New Size(42, 45)
        Me.In_F_LC_D641.SySimTooltip = "In_F_LC_D64:BoolSlider"
        Me.In_F_LC_D641.TabIndex = 66
        Me.In_F_LC_D641.TickStyle = TickStyle.Both
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New Point(58, 156)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New Size(158, 13)
        Me.Label8.TabIndex = 65
        Me.Label8.Text = "D63in_Con_Use_Closure_Timer"
        '
        'In_F_LC_D631
        '
        Me.In_F_LC_D631.Location = New Point(6, 140)
        Me.In_F_LC_D631.Maximum = 1
        Me.In_F_LC_D631.Name = "In_F_LC_D631"
        Me.In_F_LC_D631.Size = New Size(42, 45)
        Me.In_F_LC_D631.SySimTooltip = "In_F_LC_D63:BoolSlider"
        Me.In_F_LC_D631.TabIndex = 64
        Me.In_F_LC_D631.TickStyle = TickStyle.Both
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New Point(112, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New Size(266, 13)
        Me.Label7.TabIndex = 63
        Me.Label7.Text = "D56in_Con_t_PDI_Con_Loss_Deactivation_Timer [ms]"
        '
        'In_F_LC_D621
        '
        Me.In_F_LC_D621.Location = New Point(6, 32)
        Me.In_F_LC_D621.Name = "In_F_LC_D621"
        Me.In_F_LC_D621.Size = New Size(100, 20)
        Me.In_F_LC_D621.SySimTooltip = "In_F_LC_D62:InputIntegerBox"
        Me.In_F_LC_D621.TabIndex = 62
        Me.In_F_LC_D621.Text = "60000"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New Point(112, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New Size(183, 13)
        Me.Label6.TabIndex = 61
        Me.Label6.Text = "D54in_Con_tmax_Closure_Timer [ms]"
        '
        'In_F_LC_D611
        '
        Me.In_F_LC_D611.Location = New Point(6, 6)
        Me.In_F_LC_D611.Name = "In_F_LC_D611"
        Me.In_F_LC_D611.Size = New Size(100, 20)
        Me.In_F_LC_D611.SySimTooltip = "In_F_LC_D61:InputIntegerBox"
        Me.In_F_LC_D611.TabIndex = 60
        Me.In_F_LC_D611.Text = "30000"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.In_F_LC_D321)
        Me.TabPage2.Controls.Add(Me.GroupBox18)
        Me.TabPage2.Controls.Add(Me.GroupBox17)
        Me.TabPage2.Controls.Add(Me.GroupBox16)
        Me.TabPage2.Controls.Add(Me.GroupBox14)
        Me.TabPage2.Controls.Add(Me.GroupBox13)
        Me.TabPage2.Location = New Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New Padding(3)
        Me.TabPage2.Size = New Size(603, 621)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "LC Functions"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'In_F_LC_D321
        '
        Me.In_F_LC_D321.Location = New Point(194, 254)
        Me.In_F_LC_D321.Maximum = 1
        Me.In_F_LC_D321.Name = "In_F_LC_D321"
        Me.In_F_LC_D321.Size = New Size(40, 45)
        Me.In_F_LC_D321.SySimTooltip = "In_F_LC_D32:BoolSlider"
        Me.In_F_LC_D321.TabIndex = 64
        Me.In_F_LC_D321.TickStyle = TickStyle.Both
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.Label25)
        Me.GroupBox18.Controls.Add(Me.In_D821)
        Me.GroupBox18.Controls.Add(Me.Label21)
        Me.GroupBox18.Controls.Add(Me.In_D811)
        Me.GroupBox18.Location = New Point(282, 304)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New Size(297, 103)
        Me.GroupBox18.TabIndex = 63
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Local Operator"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New Point(6, 57)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New Size(177, 13)
        Me.Label25.TabIndex = 57
        Me.Label25.Text = "D77in_Request_by_Local_Operator"
        '
        'In_D821
        '
        Me.In_D821.FormattingEnabled = True
        Me.In_D821.Items.AddRange(New Object() {"Request to deactivate the level Crossing", "Request to activate the level Crossing"})
        Me.In_D821.Location = New Point(6, 73)
        Me.In_D821.Name = "In_D821"
        Me.In_D821.Size = New Size(258, 21)
        Me.In_D821.SySimTooltip = "In_D82:InputComboBox"
        Me.In_D821.TabIndex = 56
        Me.In_D821.Text = "undefined"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New Point(6, 16)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New Size(172, 13)
        Me.Label21.TabIndex = 55
        Me.Label21.Text = "D76in_Local_Operation_Handover"
        '
        'In_D811
        '
        Me.In_D811.FormattingEnabled = True
        Me.In_D811.Items.AddRange(New Object() {"Return handover from local operator", "Allow handover to local operator"})
        Me.In_D811.Location = New Point(6, 32)
        Me.In_D811.Name = "In_D811"
        Me.In_D811.Size = New Size(258, 21)
        Me.In_D811.SySimTooltip = "In_D81:InputComboBox"
        Me.In_D811.TabIndex = 0
        Me.In_D811.Text = "undefined"
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.T60in1)
        Me.GroupBox17.Controls.Add(Me.Label29)
        Me.GroupBox17.Location = New Point(408, 177)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New Size(171, 84)
        Me.GroupBox17.TabIndex = 62
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Internal Events"
        '
        'T60in1
        '
        Me.T60in1.Location = New Point(6, 26)
        Me.T60in1.Maximum = 1
        Me.T60in1.Name = "T60in1"
        Me.T60in1.Size = New Size(40, 45)
        Me.T60in1.SySimTooltip = "T60in:BoolSlider"
        Me.T60in1.TabIndex = 63
        Me.T60in1.TickStyle = TickStyle.Both
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New Point(52, 41)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New Size(91, 13)
        Me.Label29.TabIndex = 62
        Me.Label29.Text = "D60in_LC_Failure"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Label74)
        Me.GroupBox16.Controls.Add(Me.In_F_LC_D331)
        Me.GroupBox16.Controls.Add(Me.Label73)
        Me.GroupBox16.Controls.Add(Me.Label72)
        Me.GroupBox16.Controls.Add(Me.In_F_LC_D311)
        Me.GroupBox16.Controls.Add(Me.Label26)
        Me.GroupBox16.Controls.Add(Me.In_F_LC_DT301)
        Me.GroupBox16.Location = New Point(3, 177)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New Size(399, 127)
        Me.GroupBox16.TabIndex = 61
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "LCPF"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New Point(9, 71)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New Size(121, 13)
        Me.Label74.TabIndex = 66
        Me.Label74.Text = "D33in_Monitoring_State"
        '
        'In_F_LC_D331
        '
        Me.In_F_LC_D331.FormattingEnabled = True
        Me.In_F_LC_D331.Items.AddRange(New Object() {"Monitoring Parameter Set 1", "Monitoring Parameter Set 2"})
        Me.In_F_LC_D331.Location = New Point(9, 84)
        Me.In_F_LC_D331.Name = "In_F_LC_D331"
        Me.In_F_LC_D331.Size = New Size(176, 21)
        Me.In_F_LC_D331.SySimTooltip = "In_F_LC_D33:InputComboBox"
        Me.In_F_LC_D331.TabIndex = 65
        Me.In_F_LC_D331.Text = "Monitoring Parameter Set 1"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New Point(234, 92)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New Size(135, 13)
        Me.Label73.TabIndex = 58
        Me.Label73.Text = "D32in_LCPF_Failure_State"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New Point(234, 41)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New Size(166, 13)
        Me.Label72.TabIndex = 57
        Me.Label72.Text = "D31in_Obstacle_Detection_State"
        '
        'In_F_LC_D311
        '
        Me.In_F_LC_D311.Location = New Point(191, 26)
        Me.In_F_LC_D311.Maximum = 1
        Me.In_F_LC_D311.Name = "In_F_LC_D311"
        Me.In_F_LC_D311.Size = New Size(40, 45)
        Me.In_F_LC_D311.SySimTooltip = "In_F_LC_D31:BoolSlider"
        Me.In_F_LC_D311.TabIndex = 56
        Me.In_F_LC_D311.TickStyle = TickStyle.Both
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New Point(9, 17)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New Size(152, 13)
        Me.Label26.TabIndex = 55
        Me.Label26.Text = "D30in_LCPF_Protection_State"
        '
        'In_F_LC_DT301
        '
        Me.In_F_LC_DT301.FormattingEnabled = True
        Me.In_F_LC_DT301.Items.AddRange(New Object() {"Unprotected", "Protected", "Idle"})
        Me.In_F_LC_DT301.Location = New Point(9, 33)
        Me.In_F_LC_DT301.Name = "In_F_LC_DT301"
        Me.In_F_LC_DT301.Size = New Size(176, 21)
        Me.In_F_LC_DT301.SySimTooltip = "In_F_LC_DT30:InputComboBox"
        Me.In_F_LC_DT301.TabIndex = 54
        Me.In_F_LC_DT301.Text = "Unprotected"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Label22)
        Me.GroupBox14.Controls.Add(Me.In_F_SCI_LC_DT1081)
        Me.GroupBox14.Location = New Point(6, 304)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New Size(270, 103)
        Me.GroupBox14.TabIndex = 60
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Detection Element"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New Point(3, 16)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New Size(173, 13)
        Me.Label22.TabIndex = 54
        Me.Label22.Text = "D108in_Detection_Element_Status"
        '
        'In_F_SCI_LC_DT1081
        '
        Me.In_F_SCI_LC_DT1081.FormattingEnabled = True
        Me.In_F_SCI_LC_DT1081.Items.AddRange(New Object() {"Detection element vacant", "Detection element occupied", "Detection element failed"})
        Me.In_F_SCI_LC_DT1081.Location = New Point(3, 32)
        Me.In_F_SCI_LC_DT1081.Name = "In_F_SCI_LC_DT1081"
        Me.In_F_SCI_LC_DT1081.Size = New Size(258, 21)
        Me.In_F_SCI_LC_DT1081.SySimTooltip = "In_F_SCI_LC_DT108:InputComboBox"
        Me.In_F_SCI_LC_DT1081.TabIndex = 53
        Me.In_F_SCI_LC_DT1081.Text = "Detection element vacant"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.In_S_SCI_LC_DT31)
        Me.GroupBox13.Controls.Add(Me.Label20)
        Me.GroupBox13.Controls.Add(Me.In_S_SCI_LC_DT41)
        Me.GroupBox13.Controls.Add(Me.Label19)
        Me.GroupBox13.Controls.Add(Me.In_S_SCI_LC_T41)
        Me.GroupBox13.Controls.Add(Me.Label16)
        Me.GroupBox13.Controls.Add(Me.In_S_SCI_LC_T21)
        Me.GroupBox13.Controls.Add(Me.Label15)
        Me.GroupBox13.Controls.Add(Me.In_S_SCI_LC_T32)
        Me.GroupBox13.Controls.Add(Me.Label33)
        Me.GroupBox13.Controls.Add(Me.In_S_SCI_LC_DT11)
        Me.GroupBox13.Controls.Add(Me.Label14)
        Me.GroupBox13.Controls.Add(Me.Label32)
        Me.GroupBox13.Controls.Add(Me.In_S_SCI_LC_T11)
        Me.GroupBox13.Location = New Point(6, 6)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New Size(573, 165)
        Me.GroupBox13.TabIndex = 59
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Subsystem - Electronic Interlocking"
        '
        'In_S_SCI_LC_DT31
        '
        Me.In_S_SCI_LC_DT31.FormattingEnabled = True
        Me.In_S_SCI_LC_DT31.Items.AddRange(New Object() {"No handover to local operator", "Handover to local operator initiated", "Handover to local operator established"})
        Me.In_S_SCI_LC_DT31.Location = New Point(276, 66)
        Me.In_S_SCI_LC_DT31.Name = "In_S_SCI_LC_DT31"
        Me.In_S_SCI_LC_DT31.Size = New Size(258, 21)
        Me.In_S_SCI_LC_DT31.SySimTooltip = "In_S_SCI_LC_DT3:InputComboBox"
        Me.In_S_SCI_LC_DT31.TabIndex = 69
        Me.In_S_SCI_LC_DT31.Text = "Handover to local operator initiated"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New Point(273, 114)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New Size(102, 13)
        Me.Label20.TabIndex = 51
        Me.Label20.Text = "d4in_Cd_Isolate_LC"
        '
        'In_S_SCI_LC_DT41
        '
        Me.In_S_SCI_LC_DT41.BackColor = SystemColors.Window
        Me.In_S_SCI_LC_DT41.FormattingEnabled = True
        Me.In_S_SCI_LC_DT41.Items.AddRange(New Object() {"Isolate LC disable", "Isolate LC enable"})
        Me.In_S_SCI_LC_DT41.Location = New Point(276, 130)
        Me.In_S_SCI_LC_DT41.Name = "In_S_SCI_LC_DT41"
        Me.In_S_SCI_LC_DT41.Size = New Size(244, 21)
        Me.In_S_SCI_LC_DT41.SySimTooltip = "In_S_SCI_LC_DT4:InputComboBox"
        Me.In_S_SCI_LC_DT41.TabIndex = 50
        Me.In_S_SCI_LC_DT41.Text = "Isolate LC disable"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New Point(332, 94)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New Size(99, 13)
        Me.Label19.TabIndex = 49
        Me.Label19.Text = "t4in_Cd_Isolate_LC"
        '
        'In_S_SCI_LC_T41
        '
        Me.In_S_SCI_LC_T41.Location = New Point(276, 89)
        Me.In_S_SCI_LC_T41.Name = "In_S_SCI_LC_T41"
        Me.In_S_SCI_LC_T41.Size = New Size(50, 23)
        Me.In_S_SCI_LC_T41.SySimTooltip = "In_S_SCI_LC_T4:PulseButton"
        Me.In_S_SCI_LC_T41.TabIndex = 48
        Me.In_S_SCI_LC_T41.Text = "t4"
        Me.In_S_SCI_LC_T41.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New Point(62, 94)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New Size(109, 13)
        Me.Label16.TabIndex = 43
        Me.Label16.Text = "t2in_Cd_Deactivation"
        '
        'In_S_SCI_LC_T21
        '
        Me.In_S_SCI_LC_T21.Location = New Point(6, 89)
        Me.In_S_SCI_LC_T21.Name = "In_S_SCI_LC_T21"
        Me.In_S_SCI_LC_T21.Size = New Size(50, 23)
        Me.In_S_SCI_LC_T21.SySimTooltip = "In_S_SCI_LC_T2:PulseButton"
        Me.In_S_SCI_LC_T21.TabIndex = 42
        Me.In_S_SCI_LC_T21.Text = "t2"
        Me.In_S_SCI_LC_T21.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New Point(6, 45)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New Size(99, 13)
        Me.Label15.TabIndex = 41
        Me.Label15.Text = "d1in_Cd_Activation"
        '
        'In_S_SCI_LC_T32
        '
        Me.In_S_SCI_LC_T32.Location = New Point(276, 19)
        Me.In_S_SCI_LC_T32.Name = "In_S_SCI_LC_T32"
        Me.In_S_SCI_LC_T32.Size = New Size(50, 23)
        Me.In_S_SCI_LC_T32.SySimTooltip = "In_S_SCI_LC_T3:PulseButton"
        Me.In_S_SCI_LC_T32.TabIndex = 63
        Me.In_S_SCI_LC_T32.Text = "t3"
        Me.In_S_SCI_LC_T32.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New Point(279, 49)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New Size(183, 13)
        Me.Label33.TabIndex = 62
        Me.Label33.Text = "d3in_Cd_Local_Operation_Handover"
        '
        'In_S_SCI_LC_DT11
        '
        Me.In_S_SCI_LC_DT11.FormattingEnabled = True
        Me.In_S_SCI_LC_DT11.Items.AddRange(New Object() {"Activation", "Pre-Activation"})
        Me.In_S_SCI_LC_DT11.Location = New Point(6, 62)
        Me.In_S_SCI_LC_DT11.Name = "In_S_SCI_LC_DT11"
        Me.In_S_SCI_LC_DT11.Size = New Size(176, 21)
        Me.In_S_SCI_LC_DT11.SySimTooltip = "In_S_SCI_LC_DT1:InputComboBox"
        Me.In_S_SCI_LC_DT11.TabIndex = 40
        Me.In_S_SCI_LC_DT11.Text = "Activation"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New Point(62, 24)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New Size(96, 13)
        Me.Label14.TabIndex = 39
        Me.Label14.Text = "t1in_Cd_Activation"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New Point(332, 24)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New Size(180, 13)
        Me.Label32.TabIndex = 60
        Me.Label32.Text = "t3in_Cd_Local_Operation_Handover"
        '
        'In_S_SCI_LC_T11
        '
        Me.In_S_SCI_LC_T11.Location = New Point(6, 19)
        Me.In_S_SCI_LC_T11.Name = "In_S_SCI_LC_T11"
        Me.In_S_SCI_LC_T11.Size = New Size(50, 23)
        Me.In_S_SCI_LC_T11.SySimTooltip = "In_S_SCI_LC_T1:PulseButton"
        Me.In_S_SCI_LC_T11.TabIndex = 0
        Me.In_S_SCI_LC_T11.Text = "t1"
        Me.In_S_SCI_LC_T11.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Location = New Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New Size(603, 621)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Input SMI Field Element"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.In_SMI_T101)
        Me.GroupBox3.Controls.Add(Me.In_SMI_T91)
        Me.GroupBox3.Controls.Add(Me.In_SMI_T81)
        Me.GroupBox3.Controls.Add(Me.In_SMI_T71)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Location = New Point(3, 209)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New Size(579, 209)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Internal Events - SubS_MDM (SMI-LS)"
        '
        'In_SMI_T101
        '
        Me.In_SMI_T101.Location = New Point(6, 100)
        Me.In_SMI_T101.Name = "In_SMI_T101"
        Me.In_SMI_T101.Size = New Size(50, 23)
        Me.In_SMI_T101.SySimTooltip = "In_SMI_T10:PulseButton"
        Me.In_SMI_T101.TabIndex = 30
        Me.In_SMI_T101.Text = "SMI 4"
        Me.In_SMI_T101.UseVisualStyleBackColor = True
        '
        'In_SMI_T91
        '
        Me.In_SMI_T91.Location = New Point(6, 73)
        Me.In_SMI_T91.Name = "In_SMI_T91"
        Me.In_SMI_T91.Size = New Size(50, 23)
        Me.In_SMI_T91.SySimTooltip = "In_SMI_T9:PulseButton"
        Me.In_SMI_T91.TabIndex = 29
        Me.In_SMI_T91.Text = "SMI 3"
        Me.In_SMI_T91.UseVisualStyleBackColor = True
        '
        'In_SMI_T81
        '
        Me.In_SMI_T81.Location = New Point(6, 19)
        Me.In_SMI_T81.Name = "In_SMI_T81"
        Me.In_SMI_T81.Size = New Size(50, 23)
        Me.In_SMI_T81.SySimTooltip = "In_SMI_T8:PulseButton"
        Me.In_SMI_T81.TabIndex = 28
        Me.In_SMI_T81.Text = "SMI 1"
        Me.In_SMI_T81.UseVisualStyleBackColor = True
        '
        'In_SMI_T71
        '
        Me.In_SMI_T71.Location = New Point(6, 44)
        Me.In_SMI_T71.Name = "In_SMI_T71"
        Me.In_SMI_T71.Size = New Size(50, 23)
        Me.In_SMI_T71.SySimTooltip = "In_SMI_T7:PulseButton"
        Me.In_SMI_T71.TabIndex = 27
        Me.In_SMI_T71.Text = "SMI 2"
        Me.In_SMI_T71.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New Point(73, 105)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New Size(118, 13)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "MDM_Triggered_Reset"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New Point(73, 78)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New Size(91, 13)
        Me.Label28.TabIndex = 25
        Me.Label28.Text = "Reboot_Required"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New Point(73, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New Size(166, 13)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "MDM_Maintenance_Commanded"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New Point(73, 49)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New Size(116, 13)
        Me.Label18.TabIndex = 23
        Me.Label18.Text = "Data_Update_Finished"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.In_F_EST_D201)
        Me.GroupBox4.Controls.Add(Me.Label27)
        Me.GroupBox4.Location = New Point(3, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New Size(579, 202)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Configuration - SubS_MDM (SMI-LS)"
        '
        'In_F_EST_D201
        '
        Me.In_F_EST_D201.Location = New Point(6, 19)
        Me.In_F_EST_D201.Maximum = 1
        Me.In_F_EST_D201.Name = "In_F_EST_D201"
        Me.In_F_EST_D201.Size = New Size(41, 45)
        Me.In_F_EST_D201.SySimTooltip = "In_F_EST_D20:BoolSlider"
        Me.In_F_EST_D201.TabIndex = 19
        Me.In_F_EST_D201.TickStyle = TickStyle.Both
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New Point(53, 35)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New Size(115, 13)
        Me.Label27.TabIndex = 18
        Me.Label27.Text = "D20_Con_MDM_Used"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label1)
        Me.TabPage4.Controls.Add(Me.GroupBox5)
        Me.TabPage4.Controls.Add(Me.GroupBox8)
        Me.TabPage4.Controls.Add(Me.GroupBox12)
        Me.TabPage4.Controls.Add(Me.GroupBox23)
        Me.TabPage4.Location = New Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New Size(603, 621)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Input EST Field Element | Input SCI"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(274, 529)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New Size(323, 65)
        Me.Label1.TabIndex = 48
        Me.Label1.Text = "To setup the EfeS into OPERATIONAL press the following buttons:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "T1in_Power_On_Detected" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "T4in_Booted" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "T5in_SCP_Connection_Established" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "T49in_Enable_Or_Connect_PDI_EfeS"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = SystemColors.ControlLightLight
        Me.GroupBox5.Controls.Add(Me.GroupBox7)
        Me.GroupBox5.Controls.Add(Me.GroupBox28)
        Me.GroupBox5.Controls.Add(Me.GroupBox6)
        Me.GroupBox5.Location = New Point(3, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New Size(268, 456)
        Me.GroupBox5.TabIndex = 45
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Subsystem - Electronic Interlocking (Primary)"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.T49in_Enable_Or_Connect_PDI_EfeS1)
        Me.GroupBox7.Controls.Add(Me.T48in_Disable_Or_Disconnect_PDI_EfeS1)
        Me.GroupBox7.Controls.Add(Me.T45in_Reset_Severe_Error1)
        Me.GroupBox7.Controls.Add(Me.T44in_Initiate_Maintenance1)
        Me.GroupBox7.Controls.Add(Me.Label2)
        Me.GroupBox7.Controls.Add(Me.Label3)
        Me.GroupBox7.Controls.Add(Me.Label4)
        Me.GroupBox7.Controls.Add(Me.Label5)
        Me.GroupBox7.Location = New Point(6, 299)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New Size(261, 140)
        Me.GroupBox7.TabIndex = 40
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Internal Events (S_SCI_EfeS_Prim)"
        '
        'T49in_Enable_Or_Connect_PDI_EfeS1
        '
        Me.T49in_Enable_Or_Connect_PDI_EfeS1.Location = New Point(6, 108)
        Me.T49in_Enable_Or_Connect_PDI_EfeS1.Name = "T49in_Enable_Or_Connect_PDI_EfeS1"
        Me.T49in_Enable_Or_Connect_PDI_EfeS1.Size = New Size(50, 23)
        Me.T49in_Enable_Or_Connect_PDI_EfeS1.SySimTooltip = "T49in_Enable_Or_Connect_PDI_EfeS:PulseButton"
        Me.T49in_Enable_Or_Connect_PDI_EfeS1.TabIndex = 31
        Me.T49in_Enable_Or_Connect_PDI_EfeS1.Text = "T49"
        Me.T49in_Enable_Or_Connect_PDI_EfeS1.UseVisualStyleBackColor = True
        '
        'T48in_Disable_Or_Disconnect_PDI_EfeS1
        '
        Me.T48in_Disable_Or_Disconnect_PDI_EfeS1.Location = New Point(6, 78)
        Me.T48in_Disable_Or_Disconnect_PDI_EfeS1.Name = "T48in_Disable_Or_Disconnect_PDI_EfeS1"
        Me.T48in_Disable_Or_Disconnect_PDI_EfeS1.Size = New Size(50, 23)
        Me.T48in_Disable_Or_Disconnect_PDI_EfeS1.SySimTooltip = "T48in_Disable_Or_Disconnect_PDI_EfeS:PulseButton"
        Me.T48in_Disable_Or_Disconnect_PDI_EfeS1.TabIndex = 30
        Me.T48in_Disable_Or_Disconnect_PDI_EfeS1.Text = "T48"
        Me.T48in_Disable_Or_Disconnect_PDI_EfeS1.UseVisualStyleBackColor = True
        '
        'T45in_Reset_Severe_Error1
        '
        Me.T45in_Reset_Severe_Error1.Location = New Point(6, 49)
        Me.T45in_Reset_Severe_Error1.Name = "T45in_Reset_Severe_Error1"
        Me.T45in_Reset_Severe_Error1.Size = New Size(50, 23)
        Me.T45in_Reset_Severe_Error1.SySimTooltip = "T45in_Reset_Severe_Error:PulseButton"
        Me.T45in_Reset_Severe_Error1.TabIndex = 29
        Me.T45in_Reset_Severe_Error1.Text = "T45"
        Me.T45in_Reset_Severe_Error1.UseVisualStyleBackColor = True
        '
        'T44in_Initiate_Maintenance1
        '
        Me.T44in_Initiate_Maintenance1.Location = New Point(6, 17)
        Me.T44in_Initiate_Maintenance1.Name = "T44in_Initiate_Maintenance1"
        Me.T44in_Initiate_Maintenance1.Size = New Size(50, 23)
        Me.T44in_Initiate_Maintenance1.SySimTooltip = "T44in_Initiate_Maintenance:PulseButton"
        Me.T44in_Initiate_Maintenance1.TabIndex = 28
        Me.T44in_Initiate_Maintenance1.Text = "T44"
        Me.T44in_Initiate_Maintenance1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New Point(54, 113)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New Size(189, 13)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "T49in_Enable_Or_Connect_PDI_EfeS"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New Point(54, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New Size(205, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "T48in_Disable_Or_Disconnect_PDI_EfeS"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New Point(54, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New Size(136, 13)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "T45in_Reset_Severe_Error"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New Point(54, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New Size(139, 13)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "T44in_Initiate_Maintenance"
        '
        'GroupBox28
        '
        Me.GroupBox28.BackColor = SystemColors.ControlLightLight
        Me.GroupBox28.Controls.Add(Me.In_S_SCI_T221)
        Me.GroupBox28.Controls.Add(Me.In_S_SCI_T211)
        Me.GroupBox28.Controls.Add(Me.In_S_SCI_T201)
        Me.GroupBox28.Controls.Add(Me.Label109)
        Me.GroupBox28.Controls.Add(Me.Label111)
        Me.GroupBox28.Controls.Add(Me.Label112)
        Me.GroupBox28.Location = New Point(6, 193)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New Size(262, 100)
        Me.GroupBox28.TabIndex = 39
        Me.GroupBox28.TabStop = False
        Me.GroupBox28.Text = "Internal Error Events (SAP_SubS_EIL)"
        '
        'In_S_SCI_T221
        '
        Me.In_S_SCI_T221.Location = New Point(6, 65)
        Me.In_S_SCI_T221.Name = "In_S_SCI_T221"
        Me.In_S_SCI_T221.Size = New Size(50, 23)
        Me.In_S_SCI_T221.SySimTooltip = "In_S_SCI_T22:PulseButton"
        Me.In_S_SCI_T221.TabIndex = 23
        Me.In_S_SCI_T221.Text = "T22"
        Me.In_S_SCI_T221.UseVisualStyleBackColor = True
        '
        'In_S_SCI_T211
        '
        Me.In_S_SCI_T211.Location = New Point(6, 41)
        Me.In_S_SCI_T211.Name = "In_S_SCI_T211"
        Me.In_S_SCI_T211.Size = New Size(50, 23)
        Me.In_S_SCI_T211.SySimTooltip = "In_S_SCI_T21:PulseButton"
        Me.In_S_SCI_T211.TabIndex = 22
        Me.In_S_SCI_T211.Text = "T21"
        Me.In_S_SCI_T211.UseVisualStyleBackColor = True
        '
        'In_S_SCI_T201
        '
        Me.In_S_SCI_T201.Location = New Point(6, 17)
        Me.In_S_SCI_T201.Name = "In_S_SCI_T201"
        Me.In_S_SCI_T201.Size = New Size(50, 23)
        Me.In_S_SCI_T201.SySimTooltip = "In_S_SCI_T20:PulseButton"
        Me.In_S_SCI_T201.TabIndex = 21
        Me.In_S_SCI_T201.Text = "T20"
        Me.In_S_SCI_T201.UseVisualStyleBackColor = True
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Location = New Point(54, 70)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New Size(155, 13)
        Me.Label109.TabIndex = 20
        Me.Label109.Text = "T22in_Content_Telegram_Error"
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New Point(54, 46)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New Size(149, 13)
        Me.Label111.TabIndex = 18
        Me.Label111.Text = "T21in_Formal_Telegram_Error"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New Point(54, 22)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New Size(107, 13)
        Me.Label112.TabIndex = 17
        Me.Label112.Text = "T20in_Protocol_Error"
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = SystemColors.ControlLightLight
        Me.GroupBox6.Controls.Add(Me.T47in_Con_Other_PDI_Version_Available1)
        Me.GroupBox6.Controls.Add(Me.D4in_Con_Checksum_Data1)
        Me.GroupBox6.Controls.Add(Me.D3in_Con_PDI_Version1)
        Me.GroupBox6.Controls.Add(Me.D2in_Con_tmax_PDI_Connection1)
        Me.GroupBox6.Controls.Add(Me.In_S_SCI_D391)
        Me.GroupBox6.Controls.Add(Me.Label30)
        Me.GroupBox6.Controls.Add(Me.Label31)
        Me.GroupBox6.Controls.Add(Me.Label55)
        Me.GroupBox6.Controls.Add(Me.Label56)
        Me.GroupBox6.Controls.Add(Me.Label57)
        Me.GroupBox6.Location = New Point(6, 20)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New Size(262, 172)
        Me.GroupBox6.TabIndex = 37
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Configuration (SAP_SubS_EIL)"
        '
        'T47in_Con_Other_PDI_Version_Available1
        '
        Me.T47in_Con_Other_PDI_Version_Available1.Location = New Point(6, 143)
        Me.T47in_Con_Other_PDI_Version_Available1.Name = "T47in_Con_Other_PDI_Version_Available1"
        Me.T47in_Con_Other_PDI_Version_Available1.Size = New Size(50, 23)
        Me.T47in_Con_Other_PDI_Version_Available1.SySimTooltip = "T47in_Con_Other_PDI_Version_Available:PulseButton"
        Me.T47in_Con_Other_PDI_Version_Available1.TabIndex = 53
        Me.T47in_Con_Other_PDI_Version_Available1.Text = "T47"
        Me.T47in_Con_Other_PDI_Version_Available1.UseVisualStyleBackColor = True
        '
        'D4in_Con_Checksum_Data1
        '
        Me.D4in_Con_Checksum_Data1.Location = New Point(6, 72)
        Me.D4in_Con_Checksum_Data1.Name = "D4in_Con_Checksum_Data1"
        Me.D4in_Con_Checksum_Data1.Size = New Size(50, 20)
        Me.D4in_Con_Checksum_Data1.SySimTooltip = "D4in_Con_Checksum_Data:InputIntegerBox"
        Me.D4in_Con_Checksum_Data1.TabIndex = 52
        Me.D4in_Con_Checksum_Data1.Text = "123"
        '
        'D3in_Con_PDI_Version1
        '
        Me.D3in_Con_PDI_Version1.Location = New Point(6, 45)
        Me.D3in_Con_PDI_Version1.Name = "D3in_Con_PDI_Version1"
        Me.D3in_Con_PDI_Version1.Size = New Size(50, 20)
        Me.D3in_Con_PDI_Version1.SySimTooltip = "D3in_Con_PDI_Version:InputIntegerBox"
        Me.D3in_Con_PDI_Version1.TabIndex = 51
        Me.D3in_Con_PDI_Version1.Text = "1"
        '
        'D2in_Con_tmax_PDI_Connection1
        '
        Me.D2in_Con_tmax_PDI_Connection1.Location = New Point(6, 19)
        Me.D2in_Con_tmax_PDI_Connection1.Name = "D2in_Con_tmax_PDI_Connection1"
        Me.D2in_Con_tmax_PDI_Connection1.Size = New Size(50, 20)
        Me.D2in_Con_tmax_PDI_Connection1.SySimTooltip = "D2in_Con_tmax_PDI_Connection:InputIntegerBox"
        Me.D2in_Con_tmax_PDI_Connection1.TabIndex = 50
        Me.D2in_Con_tmax_PDI_Connection1.Text = "20000"
        '
        'In_S_SCI_D391
        '
        Me.In_S_SCI_D391.Location = New Point(6, 98)
        Me.In_S_SCI_D391.Maximum = 1
        Me.In_S_SCI_D391.Name = "In_S_SCI_D391"
        Me.In_S_SCI_D391.Size = New Size(50, 45)
        Me.In_S_SCI_D391.SySimTooltip = "In_S_SCI_D39:BoolSlider"
        Me.In_S_SCI_D391.TabIndex = 49
        Me.In_S_SCI_D391.TickStyle = TickStyle.Both
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New Point(54, 149)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New Size(205, 13)
        Me.Label30.TabIndex = 48
        Me.Label30.Text = "T47in_Con_Other_PDI_Version_Available"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New Point(54, 115)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New Size(151, 13)
        Me.Label31.TabIndex = 46
        Me.Label31.Text = "D39in_Con_Last_PDI_Version"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New Point(54, 22)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New Size(188, 13)
        Me.Label55.TabIndex = 42
        Me.Label55.Text = "D2in_Con_tmax_PDI_Connection [ms]"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New Point(54, 75)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New Size(139, 13)
        Me.Label56.TabIndex = 36
        Me.Label56.Text = "D4in_Con_Checksum_Data"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New Point(54, 48)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New Size(119, 13)
        Me.Label57.TabIndex = 35
        Me.Label57.Text = "D3in_Con_PDI_Version"
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = SystemColors.ControlLightLight
        Me.GroupBox8.Controls.Add(Me.GroupBox9)
        Me.GroupBox8.Controls.Add(Me.GroupBox10)
        Me.GroupBox8.Controls.Add(Me.GroupBox11)
        Me.GroupBox8.Location = New Point(276, 3)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New Size(278, 456)
        Me.GroupBox8.TabIndex = 46
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Subsystem - XX EfeS (Secondary)"
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = SystemColors.ControlLightLight
        Me.GroupBox9.Controls.Add(Me.In_F_EST_T71)
        Me.GroupBox9.Controls.Add(Me.In_F_EST_T51)
        Me.GroupBox9.Controls.Add(Me.In_F_EST_T41)
        Me.GroupBox9.Controls.Add(Me.In_F_EST_T31)
        Me.GroupBox9.Controls.Add(Me.In_F_EST_T21)
        Me.GroupBox9.Controls.Add(Me.In_F_EST_T11)
        Me.GroupBox9.Controls.Add(Me.In_F_EST_D211)
        Me.GroupBox9.Controls.Add(Me.Label58)
        Me.GroupBox9.Controls.Add(Me.Label59)
        Me.GroupBox9.Controls.Add(Me.Label60)
        Me.GroupBox9.Controls.Add(Me.Label61)
        Me.GroupBox9.Controls.Add(Me.Label62)
        Me.GroupBox9.Controls.Add(Me.Label63)
        Me.GroupBox9.Controls.Add(Me.Label64)
        Me.GroupBox9.Location = New Point(7, 233)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New Size(265, 223)
        Me.GroupBox9.TabIndex = 37
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Internal Events (EST_EfeS)"
        '
        'In_F_EST_T71
        '
        Me.In_F_EST_T71.Location = New Point(6, 187)
        Me.In_F_EST_T71.Name = "In_F_EST_T71"
        Me.In_F_EST_T71.Size = New Size(50, 23)
        Me.In_F_EST_T71.SySimTooltip = "In_F_EST_T7:PulseButton"
        Me.In_F_EST_T71.TabIndex = 48
        Me.In_F_EST_T71.Text = "T7"
        Me.In_F_EST_T71.UseVisualStyleBackColor = True
        '
        'In_F_EST_T51
        '
        Me.In_F_EST_T51.Location = New Point(6, 161)
        Me.In_F_EST_T51.Name = "In_F_EST_T51"
        Me.In_F_EST_T51.Size = New Size(50, 23)
        Me.In_F_EST_T51.SySimTooltip = "In_F_EST_T5:PulseButton"
        Me.In_F_EST_T51.TabIndex = 47
        Me.In_F_EST_T51.Text = "T5"
        Me.In_F_EST_T51.UseVisualStyleBackColor = True
        '
        'In_F_EST_T41
        '
        Me.In_F_EST_T41.Location = New Point(6, 135)
        Me.In_F_EST_T41.Name = "In_F_EST_T41"
        Me.In_F_EST_T41.Size = New Size(50, 23)
        Me.In_F_EST_T41.SySimTooltip = "In_F_EST_T4:PulseButton"
        Me.In_F_EST_T41.TabIndex = 46
        Me.In_F_EST_T41.Text = "T4"
        Me.In_F_EST_T41.UseVisualStyleBackColor = True
        '
        'In_F_EST_T31
        '
        Me.In_F_EST_T31.Location = New Point(6, 109)
        Me.In_F_EST_T31.Name = "In_F_EST_T31"
        Me.In_F_EST_T31.Size = New Size(50, 23)
        Me.In_F_EST_T31.SySimTooltip = "In_F_EST_T3:PulseButton"
        Me.In_F_EST_T31.TabIndex = 45
        Me.In_F_EST_T31.Text = "T3"
        Me.In_F_EST_T31.UseVisualStyleBackColor = True
        '
        'In_F_EST_T21
        '
        Me.In_F_EST_T21.Location = New Point(5, 83)
        Me.In_F_EST_T21.Name = "In_F_EST_T21"
        Me.In_F_EST_T21.Size = New Size(50, 23)
        Me.In_F_EST_T21.SySimTooltip = "In_F_EST_T2:PulseButton"
        Me.In_F_EST_T21.TabIndex = 44
        Me.In_F_EST_T21.Text = "T2"
        Me.In_F_EST_T21.UseVisualStyleBackColor = True
        '
        'In_F_EST_T11
        '
        Me.In_F_EST_T11.Location = New Point(5, 57)
        Me.In_F_EST_T11.Name = "In_F_EST_T11"
        Me.In_F_EST_T11.Size = New Size(50, 23)
        Me.In_F_EST_T11.SySimTooltip = "In_F_EST_T1:PulseButton"
        Me.In_F_EST_T11.TabIndex = 43
        Me.In_F_EST_T11.Text = "T1"
        Me.In_F_EST_T11.UseVisualStyleBackColor = True
        '
        'In_F_EST_D211
        '
        Me.In_F_EST_D211.Location = New Point(5, 27)
        Me.In_F_EST_D211.Name = "In_F_EST_D211"
        Me.In_F_EST_D211.Size = New Size(50, 20)
        Me.In_F_EST_D211.SySimTooltip = "In_F_EST_D21:InputIntegerBox"
        Me.In_F_EST_D211.TabIndex = 42
        Me.In_F_EST_D211.Text = "10000"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New Point(61, 30)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New Size(198, 13)
        Me.Label58.TabIndex = 41
        Me.Label58.Text = "D21in_Con_tmax_No_Maintenence [ms]"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New Point(60, 192)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New Size(184, 13)
        Me.Label59.TabIndex = 31
        Me.Label59.Text = "T7in_Invalid_Or_Missing_Basic_Data"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New Point(60, 166)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New Size(114, 13)
        Me.Label60.TabIndex = 30
        Me.Label60.Text = "T5in_SIL_Not_Fulfilled"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New Point(60, 140)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New Size(68, 13)
        Me.Label61.TabIndex = 29
        Me.Label61.Text = "T4in_Booted"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New Point(60, 114)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New Size(62, 13)
        Me.Label62.TabIndex = 28
        Me.Label62.Text = "T3in_Reset"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New Point(60, 88)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New Size(134, 13)
        Me.Label63.TabIndex = 27
        Me.Label63.Text = "T2in_Power_Off_Detected"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New Point(60, 62)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New Size(134, 13)
        Me.Label64.TabIndex = 26
        Me.Label64.Text = "T1in_Power_On_Detected"
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = SystemColors.ControlLightLight
        Me.GroupBox10.Controls.Add(Me.In_F_SCI_T221)
        Me.GroupBox10.Controls.Add(Me.In_F_SCI_T211)
        Me.GroupBox10.Controls.Add(Me.In_F_SCI_T201)
        Me.GroupBox10.Controls.Add(Me.Label65)
        Me.GroupBox10.Controls.Add(Me.Label66)
        Me.GroupBox10.Controls.Add(Me.Label67)
        Me.GroupBox10.Location = New Point(6, 128)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New Size(266, 100)
        Me.GroupBox10.TabIndex = 37
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Internal Error Events (SAP_SubS_XX)"
        '
        'In_F_SCI_T221
        '
        Me.In_F_SCI_T221.Location = New Point(6, 65)
        Me.In_F_SCI_T221.Name = "In_F_SCI_T221"
        Me.In_F_SCI_T221.Size = New Size(50, 23)
        Me.In_F_SCI_T221.SySimTooltip = "In_F_SCI_T22:PulseButton"
        Me.In_F_SCI_T221.TabIndex = 32
        Me.In_F_SCI_T221.Text = "T22"
        Me.In_F_SCI_T221.UseVisualStyleBackColor = True
        '
        'In_F_SCI_T211
        '
        Me.In_F_SCI_T211.Location = New Point(6, 41)
        Me.In_F_SCI_T211.Name = "In_F_SCI_T211"
        Me.In_F_SCI_T211.Size = New Size(50, 23)
        Me.In_F_SCI_T211.SySimTooltip = "In_F_SCI_T21:PulseButton"
        Me.In_F_SCI_T211.TabIndex = 31
        Me.In_F_SCI_T211.Text = "T21"
        Me.In_F_SCI_T211.UseVisualStyleBackColor = True
        '
        'In_F_SCI_T201
        '
        Me.In_F_SCI_T201.Location = New Point(6, 17)
        Me.In_F_SCI_T201.Name = "In_F_SCI_T201"
        Me.In_F_SCI_T201.Size = New Size(50, 23)
        Me.In_F_SCI_T201.SySimTooltip = "In_F_SCI_T20:PulseButton"
        Me.In_F_SCI_T201.TabIndex = 30
        Me.In_F_SCI_T201.Text = "T20"
        Me.In_F_SCI_T201.UseVisualStyleBackColor = True
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New Point(62, 70)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New Size(155, 13)
        Me.Label65.TabIndex = 29
        Me.Label65.Text = "T22in_Content_Telegram_Error"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New Point(62, 46)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New Size(149, 13)
        Me.Label66.TabIndex = 28
        Me.Label66.Text = "T21in_Formal_Telegram_Error"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New Point(62, 22)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New Size(107, 13)
        Me.Label67.TabIndex = 27
        Me.Label67.Text = "T20in_Protocol_Error"
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = SystemColors.ControlLightLight
        Me.GroupBox11.Controls.Add(Me.In_S_SCI_D41)
        Me.GroupBox11.Controls.Add(Me.In_S_SCI_D31)
        Me.GroupBox11.Controls.Add(Me.Label68)
        Me.GroupBox11.Controls.Add(Me.Label76)
        Me.GroupBox11.Location = New Point(6, 20)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New Size(266, 102)
        Me.GroupBox11.TabIndex = 35
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Configuration (SAP_SubS_XX)"
        '
        'In_S_SCI_D41
        '
        Me.In_S_SCI_D41.Location = New Point(6, 72)
        Me.In_S_SCI_D41.Name = "In_S_SCI_D41"
        Me.In_S_SCI_D41.Size = New Size(50, 20)
        Me.In_S_SCI_D41.SySimTooltip = "In_S_SCI_D4:InputTextBox"
        Me.In_S_SCI_D41.TabIndex = 38
        Me.In_S_SCI_D41.Text = "123"
        '
        'In_S_SCI_D31
        '
        Me.In_S_SCI_D31.Location = New Point(6, 45)
        Me.In_S_SCI_D31.Name = "In_S_SCI_D31"
        Me.In_S_SCI_D31.Size = New Size(50, 20)
        Me.In_S_SCI_D31.SySimTooltip = "In_S_SCI_D3:InputTextBox"
        Me.In_S_SCI_D31.TabIndex = 37
        Me.In_S_SCI_D31.Text = "1"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New Point(62, 75)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New Size(139, 13)
        Me.Label68.TabIndex = 36
        Me.Label68.Text = "D4in_Con_Checksum_Data"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New Point(62, 48)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New Size(119, 13)
        Me.Label76.TabIndex = 35
        Me.Label76.Text = "D3in_Con_PDI_Version"
        '
        'GroupBox12
        '
        Me.GroupBox12.BackColor = SystemColors.ControlLightLight
        Me.GroupBox12.Location = New Point(277, 466)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New Size(277, 81)
        Me.GroupBox12.TabIndex = 47
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Configuration (Primary/Secondary)"
        '
        'GroupBox23
        '
        Me.GroupBox23.BackColor = SystemColors.ControlLightLight
        Me.GroupBox23.Controls.Add(Me.In_S_SCI_T101)
        Me.GroupBox23.Controls.Add(Me.In_S_SCI_T51)
        Me.GroupBox23.Controls.Add(Me.Label78)
        Me.GroupBox23.Controls.Add(Me.Label79)
        Me.GroupBox23.Location = New Point(3, 466)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New Size(268, 81)
        Me.GroupBox23.TabIndex = 44
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "SCP (Primary/Secondary)"
        '
        'In_S_SCI_T101
        '
        Me.In_S_SCI_T101.Location = New Point(6, 49)
        Me.In_S_SCI_T101.Name = "In_S_SCI_T101"
        Me.In_S_SCI_T101.Size = New Size(50, 23)
        Me.In_S_SCI_T101.SySimTooltip = "In_S_SCI_T10:PulseButton"
        Me.In_S_SCI_T101.TabIndex = 40
        Me.In_S_SCI_T101.Text = "T10"
        Me.In_S_SCI_T101.UseVisualStyleBackColor = True
        '
        'In_S_SCI_T51
        '
        Me.In_S_SCI_T51.Location = New Point(6, 20)
        Me.In_S_SCI_T51.Name = "In_S_SCI_T51"
        Me.In_S_SCI_T51.Size = New Size(50, 23)
        Me.In_S_SCI_T51.SySimTooltip = "In_S_SCI_T5:PulseButton"
        Me.In_S_SCI_T51.TabIndex = 39
        Me.In_S_SCI_T51.Text = "T5"
        Me.In_S_SCI_T51.UseVisualStyleBackColor = True
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New Point(61, 54)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New Size(180, 13)
        Me.Label78.TabIndex = 38
        Me.Label78.Text = "T10in_SCP_Connection_Terminated"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New Point(61, 25)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New Size(175, 13)
        Me.Label79.TabIndex = 37
        Me.Label79.Text = "T5in_SCP_Connection_Established"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = SystemColors.ControlLightLight
        Me.GroupBox2.Controls.Add(Me.TabControl1)
        Me.GroupBox2.Location = New Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New Size(623, 672)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Input Controls"
        '
        'SySimControlBar_SubS_LX_SR1
        '
        Me.SySimControlBar_SubS_LX_SR1.BackColor = SystemColors.ControlText
        Me.SySimControlBar_SubS_LX_SR1.Location = New Point(796, 654)
        Me.SySimControlBar_SubS_LX_SR1.Name = "SySimControlBar_SubS_LX_SR1"
        Me.SySimControlBar_SubS_LX_SR1.Size = New Size(295, 42)
        Me.SySimControlBar_SubS_LX_SR1.TabIndex = 0
        '
        'SubS_LC_SRForm
        '
        Me.AutoScaleDimensions = New SizeF(6.0!, 13.0!)
        Me.BackColor = SystemColors.ControlText
        Me.ClientSize = New Size(1239, 696)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.SySimControlBar_SubS_LX_SR1)
        Me.Name = "SubS_LC_SRForm"
        Me.Text = "SubS_LC_SR by PTC Integrity Modeler SySim"
        Me.Panel1.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        CType(Me.Out_S_SCI_LC_T111, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Out_S_SCI_LC_T101, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Out_S_SCI_LC_T91, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Out_S_SCI_LC_T81, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Out_S_SCI_LC_T71, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Out_S_SCI_LC_T61, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Out_S_SCI_LC_T51, ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        CType(Me.T34out1, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T33out1, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T32out1, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T31out1, ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage9.ResumeLayout(False)
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        CType(Me.Out_F_SCI_T121, ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        CType(Me.T46out_Con_Other_PDI_Version_Request1, ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox26.PerformLayout()
        CType(Me.Out_S_SCI_T61, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Out_S_SCI_T121, ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.In_F_SCI_LC_D551, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.In_F_LC_D831, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D67in_Con_Use_Isolation1, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D65in_Con_Use_Pre_Activation1, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.In_F_LC_D661, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.In_F_SCI_LC_DT1181, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.In_F_LC_D641, ComponentModel.ISupportInitialize).EndInit()
        CType(Me.In_F_LC_D631, ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.In_F_LC_D321, ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        CType(Me.T60in1, ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        CType(Me.In_F_LC_D311, ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.In_F_EST_D201, ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.In_S_SCI_D391, ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
