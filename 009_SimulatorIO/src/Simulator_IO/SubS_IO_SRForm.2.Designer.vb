Namespace Simulator_IO
Partial Class SubS_IO_SRForm
    Inherits PredefinedControls.OFormBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox32 = New System.Windows.Forms.GroupBox()
        Me.EsT_D52_SubSTD1 = New Simulator_IO.SubS_IO_SRPackage.EST_D52_SubSTD()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.EsT_EfeS_Gen1 = New Simulator_IO.SubS_IO_SRPackage.EST_EfeS_Gen()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.EsT_T12X1 = New Simulator_IO.SubS_IO_SRPackage.EST_T12X()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.ScI_EfeS_Gen2 = New Simulator_IO.SubS_IO_SRPackage.SCI_EfeS_Gen()
        Me.GroupBox42 = New System.Windows.Forms.GroupBox()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.S_SCI_T61 = New Simulator_IO.SubS_IO_SRPackage.S_SCI_T6()
        Me.S_SCI_T121 = New Simulator_IO.SubS_IO_SRPackage.S_SCI_T12()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox43 = New System.Windows.Forms.GroupBox()
        Me.S_SCI_EfeS_Gen1 = New Simulator_IO.SubS_IO_SRPackage.S_SCI_EfeS_Gen()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.GroupBox44 = New System.Windows.Forms.GroupBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.S_SCI_D60_New1 = New Simulator_IO.SubS_IO_SRPackage.S_SCI_D60_New()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.S_SCI_T46_New1 = New Simulator_IO.SubS_IO_SRPackage.S_SCI_T46_New()
        Me.GroupBox46 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.S_IO_DT2_21 = New Simulator_IO.SubS_IO_SRPackage.S_IO_DT2_2()
        Me.S_IO_DT2_11 = New Simulator_IO.SubS_IO_SRPackage.S_IO_DT2_1()
        Me.S_IO_DT1_21 = New Simulator_IO.SubS_IO_SRPackage.S_IO_DT1_2()
        Me.S_IO_DT1_11 = New Simulator_IO.SubS_IO_SRPackage.S_IO_DT1_1()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Out_BL6_D21 = New Simulator_IO.SubS_IO_SRPackage.Out_BL6_D2()
        Me.Out_BL6_D11 = New Simulator_IO.SubS_IO_SRPackage.Out_BL6_D1()
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.Out_BL5_D21 = New Simulator_IO.SubS_IO_SRPackage.Out_BL5_D2()
        Me.Out_BL5_D11 = New Simulator_IO.SubS_IO_SRPackage.Out_BL5_D1()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.In_BL10_D61 = New Simulator_IO.SubS_IO_SRPackage.In_BL10_D6()
        Me.GroupBox27 = New System.Windows.Forms.GroupBox()
        Me.In_BL3_D61 = New Simulator_IO.SubS_IO_SRPackage.In_BL3_D6()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.In_BL7_D61 = New Simulator_IO.SubS_IO_SRPackage.In_BL7_D6()
        Me.In_BL7_D51 = New Simulator_IO.SubS_IO_SRPackage.In_BL7_D5()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Out_BL7_D31 = New Simulator_IO.SubS_IO_SRPackage.Out_BL7_D3()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.In_BL7_D41 = New Simulator_IO.SubS_IO_SRPackage.In_BL7_D4()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.In_BL8_D62 = New Simulator_IO.SubS_IO_SRPackage.In_BL8_D6()
        Me.In_BL8_D52 = New Simulator_IO.SubS_IO_SRPackage.In_BL8_D5()
        Me.In_BL8_D41 = New Simulator_IO.SubS_IO_SRPackage.In_BL8_D4()
        Me.In_BL8_D31 = New Simulator_IO.SubS_IO_SRPackage.In_BL8_D3()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.In_BL6_D63 = New Simulator_IO.SubS_IO_SRPackage.In_BL6_D6()
        Me.In_BL6_D31 = New Simulator_IO.SubS_IO_SRPackage.In_BL6_D3()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.In_BL10_D51 = New Simulator_IO.SubS_IO_SRPackage.In_BL10_D5()
        Me.In_BL6_D51 = New Simulator_IO.SubS_IO_SRPackage.In_BL6_D5()
        Me.In_BL6_D41 = New Simulator_IO.SubS_IO_SRPackage.In_BL6_D4()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.In_BL9_D61 = New Simulator_IO.SubS_IO_SRPackage.In_BL9_D6()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.In_BL5_D63 = New Simulator_IO.SubS_IO_SRPackage.In_BL5_D6()
        Me.In_BL5_D31 = New Simulator_IO.SubS_IO_SRPackage.In_BL5_D3()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.In_BL5_D51 = New Simulator_IO.SubS_IO_SRPackage.In_BL5_D5()
        Me.In_BL5_D41 = New Simulator_IO.SubS_IO_SRPackage.In_BL5_D4()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Checksum_Used1 = New Simulator_IO.SubS_IO_SRPackage.Checksum_Used()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.EsT_D21_tmax1 = New Simulator_IO.SubS_IO_SRPackage.EST_D21_tmax()
        Me.EsT_T7X1 = New Simulator_IO.SubS_IO_SRPackage.EST_T7X()
        Me.EsT_T5X1 = New Simulator_IO.SubS_IO_SRPackage.EST_T5X()
        Me.EsT_T4X1 = New Simulator_IO.SubS_IO_SRPackage.EST_T4X()
        Me.EsT_T3X1 = New Simulator_IO.SubS_IO_SRPackage.EST_T3X()
        Me.EsT_T2X1 = New Simulator_IO.SubS_IO_SRPackage.EST_T2X()
        Me.EsT_T1X1 = New Simulator_IO.SubS_IO_SRPackage.EST_T1X()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.ScI_T22X1 = New Simulator_IO.SubS_IO_SRPackage.SCI_T22X()
        Me.ScI_T21X1 = New Simulator_IO.SubS_IO_SRPackage.SCI_T21X()
        Me.ScI_T20X1 = New Simulator_IO.SubS_IO_SRPackage.SCI_T20X()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.GroupBox31 = New System.Windows.Forms.GroupBox()
        Me.ScI_D4X1 = New Simulator_IO.SubS_IO_SRPackage.SCI_D4X()
        Me.ScI_D3X1 = New Simulator_IO.SubS_IO_SRPackage.SCI_D3X()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.GroupBox33 = New System.Windows.Forms.GroupBox()
        Me.GroupBox34 = New System.Windows.Forms.GroupBox()
        Me.S_SCI_T49_New1 = New Simulator_IO.SubS_IO_SRPackage.S_SCI_T49_New()
        Me.S_SCI_T48_New1 = New Simulator_IO.SubS_IO_SRPackage.S_SCI_T48_New()
        Me.S_SCI_T45_New1 = New Simulator_IO.SubS_IO_SRPackage.S_SCI_T45_New()
        Me.S_SCI_T44_New1 = New Simulator_IO.SubS_IO_SRPackage.S_SCI_T44_New()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.GroupBox35 = New System.Windows.Forms.GroupBox()
        Me.S_SCI_T221 = New Simulator_IO.SubS_IO_SRPackage.S_SCI_T22()
        Me.S_SCI_T211 = New Simulator_IO.SubS_IO_SRPackage.S_SCI_T21()
        Me.S_SCI_T201 = New Simulator_IO.SubS_IO_SRPackage.S_SCI_T20()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.GroupBox36 = New System.Windows.Forms.GroupBox()
        Me.S_SCI_D21 = New Simulator_IO.SubS_IO_SRPackage.S_SCI_D2()
        Me.S_SCI_D41 = New Simulator_IO.SubS_IO_SRPackage.S_SCI_D4()
        Me.S_SCI_D31 = New Simulator_IO.SubS_IO_SRPackage.S_SCI_D3()
        Me.S_SCI_T47_New1 = New Simulator_IO.SubS_IO_SRPackage.S_SCI_T47_New()
        Me.S_SCI_D39_New1 = New Simulator_IO.SubS_IO_SRPackage.S_SCI_D39_New()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.GroupBox37 = New System.Windows.Forms.GroupBox()
        Me.ScP_Disconnected1 = New Simulator_IO.SubS_IO_SRPackage.SCP_Disconnected()
        Me.ScI_T5X1 = New Simulator_IO.SubS_IO_SRPackage.SCI_T5X()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Con_MDM_Used1 = New Simulator_IO.SubS_IO_SRPackage.Con_MDM_Used()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.SmI_T9X1 = New Simulator_IO.SubS_IO_SRPackage.SMI_T9X()
        Me.SmI_T8X1 = New Simulator_IO.SubS_IO_SRPackage.SMI_T8X()
        Me.SmI_T7X1 = New Simulator_IO.SubS_IO_SRPackage.SMI_T7X()
        Me.SmI_T6X1 = New Simulator_IO.SubS_IO_SRPackage.SMI_T6X()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.In_BL1_D24_1 = New Simulator_IO.SubS_IO_SRPackage.In_BL1_D24_()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.In_BL8_D22 = New Simulator_IO.SubS_IO_SRPackage.In_BL8_D2()
        Me.In_BL8_D12 = New Simulator_IO.SubS_IO_SRPackage.In_BL8_D1()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.In_BL1_T3001 = New Simulator_IO.SubS_IO_SRPackage.In_BL1_T300()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.In_BL1_DT300_21 = New Simulator_IO.SubS_IO_SRPackage.In_BL1_DT300_2()
        Me.In_BL1_DT300_11 = New Simulator_IO.SubS_IO_SRPackage.In_BL1_DT300_1()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.In_BL6__D121 = New Simulator_IO.SubS_IO_SRPackage.In_BL6__D12()
        Me.In_BL6__D111 = New Simulator_IO.SubS_IO_SRPackage.In_BL6__D11()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.In_BL5__D121 = New Simulator_IO.SubS_IO_SRPackage.In_BL5__D12()
        Me.In_BL5__D111 = New Simulator_IO.SubS_IO_SRPackage.In_BL5__D11()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.GroupBox30 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Out_BL7_D22 = New Simulator_IO.SubS_IO_SRPackage.Out_BL7_D2()
        Me.Out_BL7_D12 = New Simulator_IO.SubS_IO_SRPackage.Out_BL7_D1()
        Me.SySimControlBar_SIMULATOR_IO1 = New Simulator_IO.SubS_IO_SRPackage.SySimControlBar_SubS_IO_SR()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox32.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.EsT_T12X1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox42.SuspendLayout()
        CType(Me.S_SCI_T61, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.S_SCI_T121, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox43.SuspendLayout()
        Me.GroupBox44.SuspendLayout()
        CType(Me.S_SCI_T46_New1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox46.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        CType(Me.In_BL3_D61, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        CType(Me.In_BL6_D31, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox17.SuspendLayout()
        CType(Me.In_BL5_D31, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.Checksum_Used1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox31.SuspendLayout()
        Me.GroupBox33.SuspendLayout()
        Me.GroupBox34.SuspendLayout()
        Me.GroupBox35.SuspendLayout()
        Me.GroupBox36.SuspendLayout()
        CType(Me.S_SCI_D39_New1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox37.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.Con_MDM_Used1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        CType(Me.In_BL1_D24_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.In_BL6__D121, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.In_BL6__D111, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        CType(Me.In_BL5__D121, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.In_BL5__D111, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox30.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.White
        Me.TabPage3.Controls.Add(Me.GroupBox32)
        Me.TabPage3.Controls.Add(Me.TabControl3)
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(664, 683)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Output"
        '
        'GroupBox32
        '
        Me.GroupBox32.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox32.Controls.Add(Me.EsT_D52_SubSTD1)
        Me.GroupBox32.Controls.Add(Me.Label69)
        Me.GroupBox32.Controls.Add(Me.Label94)
        Me.GroupBox32.Controls.Add(Me.EsT_EfeS_Gen1)
        Me.GroupBox32.Location = New System.Drawing.Point(6, 106)
        Me.GroupBox32.Name = "GroupBox32"
        Me.GroupBox32.Size = New System.Drawing.Size(652, 74)
        Me.GroupBox32.TabIndex = 19
        Me.GroupBox32.TabStop = False
        Me.GroupBox32.Text = "Subsystem IO - Internal State"
        '
        'EsT_D52_SubSTD1
        '
        Me.EsT_D52_SubSTD1.Location = New System.Drawing.Point(28, 42)
        Me.EsT_D52_SubSTD1.Name = "EsT_D52_SubSTD1"
        Me.EsT_D52_SubSTD1.Size = New System.Drawing.Size(220, 20)
        Me.EsT_D52_SubSTD1.SySimTooltip = "EST_D52_SubSTD:OutputTextBox"
        Me.EsT_D52_SubSTD1.TabIndex = 61
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(250, 45)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(182, 13)
        Me.Label69.TabIndex = 57
        Me.Label69.Text = "EST_IO_Substate_Of_INITIALISING"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(250, 19)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(76, 13)
        Me.Label94.TabIndex = 46
        Me.Label94.Text = "EST_IO_State"
        '
        'EsT_EfeS_Gen1
        '
        Me.EsT_EfeS_Gen1.Location = New System.Drawing.Point(28, 16)
        Me.EsT_EfeS_Gen1.Name = "EsT_EfeS_Gen1"
        Me.EsT_EfeS_Gen1.Size = New System.Drawing.Size(220, 20)
        Me.EsT_EfeS_Gen1.SySimTooltip = "EST_EfeS_Gen:OutputTextBox"
        Me.EsT_EfeS_Gen1.TabIndex = 45
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage9)
        Me.TabControl3.Location = New System.Drawing.Point(6, 186)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(652, 491)
        Me.TabControl3.TabIndex = 18
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.Color.White
        Me.TabPage9.Controls.Add(Me.GroupBox11)
        Me.TabPage9.Controls.Add(Me.GroupBox3)
        Me.TabPage9.Controls.Add(Me.GroupBox42)
        Me.TabPage9.Controls.Add(Me.GroupBox43)
        Me.TabPage9.Controls.Add(Me.GroupBox44)
        Me.TabPage9.Controls.Add(Me.GroupBox46)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(644, 465)
        Me.TabPage9.TabIndex = 1
        Me.TabPage9.Text = "SCI-IO Output"
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox11.Controls.Add(Me.EsT_T12X1)
        Me.GroupBox11.Controls.Add(Me.Label102)
        Me.GroupBox11.Location = New System.Drawing.Point(327, 260)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(310, 95)
        Me.GroupBox11.TabIndex = 29
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "SCP (SAP_Subsystem IO_SCP)"
        '
        'EsT_T12X1
        '
        Me.EsT_T12X1.BackColor = System.Drawing.Color.DarkGray
        Me.EsT_T12X1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EsT_T12X1.Location = New System.Drawing.Point(13, 20)
        Me.EsT_T12X1.Name = "EsT_T12X1"
        Me.EsT_T12X1.Size = New System.Drawing.Size(30, 30)
        Me.EsT_T12X1.SySimTooltip = "EST_T12X:PulseIndicator"
        Me.EsT_T12X1.TabIndex = 40
        Me.EsT_T12X1.TabStop = False
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(49, 27)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(141, 13)
        Me.Label102.TabIndex = 39
        Me.Label102.Text = "Terminate_SCP_Connection"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.Label73)
        Me.GroupBox3.Controls.Add(Me.ScI_EfeS_Gen2)
        Me.GroupBox3.Location = New System.Drawing.Point(327, 9)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(310, 56)
        Me.GroupBox3.TabIndex = 28
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Subsystem IO SCI-IO - State"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(10, 14)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(116, 13)
        Me.Label73.TabIndex = 50
        Me.Label73.Text = "PDI_Connection_State"
        '
        'ScI_EfeS_Gen2
        '
        Me.ScI_EfeS_Gen2.Location = New System.Drawing.Point(13, 30)
        Me.ScI_EfeS_Gen2.Name = "ScI_EfeS_Gen2"
        Me.ScI_EfeS_Gen2.Size = New System.Drawing.Size(220, 20)
        Me.ScI_EfeS_Gen2.SySimTooltip = "SCI_EfeS_Gen:OutputTextBox"
        Me.ScI_EfeS_Gen2.TabIndex = 49
        '
        'GroupBox42
        '
        Me.GroupBox42.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox42.Controls.Add(Me.Label117)
        Me.GroupBox42.Controls.Add(Me.S_SCI_T61)
        Me.GroupBox42.Controls.Add(Me.S_SCI_T121)
        Me.GroupBox42.Controls.Add(Me.Label10)
        Me.GroupBox42.Location = New System.Drawing.Point(8, 260)
        Me.GroupBox42.Name = "GroupBox42"
        Me.GroupBox42.Size = New System.Drawing.Size(310, 95)
        Me.GroupBox42.TabIndex = 27
        Me.GroupBox42.TabStop = False
        Me.GroupBox42.Text = "SCP (SAP_Subsystem_EIL_SCP)"
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(50, 27)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(136, 13)
        Me.Label117.TabIndex = 42
        Me.Label117.Text = "Establish_SCP_Connection"
        '
        'S_SCI_T61
        '
        Me.S_SCI_T61.BackColor = System.Drawing.Color.DarkGray
        Me.S_SCI_T61.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.S_SCI_T61.Location = New System.Drawing.Point(16, 18)
        Me.S_SCI_T61.Name = "S_SCI_T61"
        Me.S_SCI_T61.Size = New System.Drawing.Size(30, 30)
        Me.S_SCI_T61.SySimTooltip = "S_SCI_T6:PulseIndicator"
        Me.S_SCI_T61.TabIndex = 41
        Me.S_SCI_T61.TabStop = False
        '
        'S_SCI_T121
        '
        Me.S_SCI_T121.BackColor = System.Drawing.Color.DarkGray
        Me.S_SCI_T121.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.S_SCI_T121.Location = New System.Drawing.Point(16, 54)
        Me.S_SCI_T121.Name = "S_SCI_T121"
        Me.S_SCI_T121.Size = New System.Drawing.Size(30, 30)
        Me.S_SCI_T121.SySimTooltip = "S_SCI_T12:PulseIndicator"
        Me.S_SCI_T121.TabIndex = 40
        Me.S_SCI_T121.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(50, 61)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(141, 13)
        Me.Label10.TabIndex = 39
        Me.Label10.Text = "Terminate_SCP_Connection"
        '
        'GroupBox43
        '
        Me.GroupBox43.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox43.Controls.Add(Me.S_SCI_EfeS_Gen1)
        Me.GroupBox43.Controls.Add(Me.Label101)
        Me.GroupBox43.Location = New System.Drawing.Point(8, 9)
        Me.GroupBox43.Name = "GroupBox43"
        Me.GroupBox43.Size = New System.Drawing.Size(310, 56)
        Me.GroupBox43.TabIndex = 26
        Me.GroupBox43.TabStop = False
        Me.GroupBox43.Text = "Subsystem EIL SCI-IO - State"
        '
        'S_SCI_EfeS_Gen1
        '
        Me.S_SCI_EfeS_Gen1.Location = New System.Drawing.Point(16, 30)
        Me.S_SCI_EfeS_Gen1.Name = "S_SCI_EfeS_Gen1"
        Me.S_SCI_EfeS_Gen1.Size = New System.Drawing.Size(220, 20)
        Me.S_SCI_EfeS_Gen1.SySimTooltip = "S_SCI_EfeS_Gen:OutputTextBox"
        Me.S_SCI_EfeS_Gen1.TabIndex = 51
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(13, 14)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(116, 13)
        Me.Label101.TabIndex = 50
        Me.Label101.Text = "PDI_Connection_State"
        '
        'GroupBox44
        '
        Me.GroupBox44.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox44.Controls.Add(Me.Label78)
        Me.GroupBox44.Controls.Add(Me.S_SCI_D60_New1)
        Me.GroupBox44.Controls.Add(Me.Label68)
        Me.GroupBox44.Controls.Add(Me.Label14)
        Me.GroupBox44.Controls.Add(Me.S_SCI_T46_New1)
        Me.GroupBox44.Location = New System.Drawing.Point(8, 358)
        Me.GroupBox44.Name = "GroupBox44"
        Me.GroupBox44.Size = New System.Drawing.Size(310, 103)
        Me.GroupBox44.TabIndex = 25
        Me.GroupBox44.TabStop = False
        Me.GroupBox44.Text = "Internal State (S_SCI_EfeS_Prim)"
        Me.GroupBox44.Visible = False
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(50, 28)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(209, 13)
        Me.Label78.TabIndex = 62
        Me.Label78.Text = "T46out_Con_Other_PDI_Version_Request"
        '
        'S_SCI_D60_New1
        '
        Me.S_SCI_D60_New1.Location = New System.Drawing.Point(16, 55)
        Me.S_SCI_D60_New1.Name = "S_SCI_D60_New1"
        Me.S_SCI_D60_New1.Size = New System.Drawing.Size(113, 20)
        Me.S_SCI_D60_New1.SySimTooltip = "S_SCI_D60_New:OutputTextBox"
        Me.S_SCI_D60_New1.TabIndex = 61
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(127, 58)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(136, 13)
        Me.Label68.TabIndex = 60
        Me.Label68.Text = "PDI_Impermissible_Reason"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(30, 302)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(209, 13)
        Me.Label14.TabIndex = 58
        Me.Label14.Text = "T46out_Con_Other_PDI_Version_Request"
        '
        'S_SCI_T46_New1
        '
        Me.S_SCI_T46_New1.BackColor = System.Drawing.Color.DarkGray
        Me.S_SCI_T46_New1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.S_SCI_T46_New1.Location = New System.Drawing.Point(16, 19)
        Me.S_SCI_T46_New1.Name = "S_SCI_T46_New1"
        Me.S_SCI_T46_New1.Size = New System.Drawing.Size(30, 30)
        Me.S_SCI_T46_New1.SySimTooltip = "S_SCI_T46_New:PulseIndicator"
        Me.S_SCI_T46_New1.TabIndex = 0
        Me.S_SCI_T46_New1.TabStop = False
        '
        'GroupBox46
        '
        Me.GroupBox46.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox46.Controls.Add(Me.Label4)
        Me.GroupBox46.Controls.Add(Me.Label1)
        Me.GroupBox46.Controls.Add(Me.S_IO_DT2_21)
        Me.GroupBox46.Controls.Add(Me.S_IO_DT2_11)
        Me.GroupBox46.Controls.Add(Me.S_IO_DT1_21)
        Me.GroupBox46.Controls.Add(Me.S_IO_DT1_11)
        Me.GroupBox46.Controls.Add(Me.Label111)
        Me.GroupBox46.Controls.Add(Me.Label112)
        Me.GroupBox46.Controls.Add(Me.Label114)
        Me.GroupBox46.Controls.Add(Me.Label115)
        Me.GroupBox46.Location = New System.Drawing.Point(8, 68)
        Me.GroupBox46.Name = "GroupBox46"
        Me.GroupBox46.Size = New System.Drawing.Size(310, 189)
        Me.GroupBox46.TabIndex = 23
        Me.GroupBox46.TabStop = False
        Me.GroupBox46.Text = "SCI-IO - Output Subsystem EIL"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(254, 13)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "EIL Received Disturbance State of Outout Channels"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 116)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(186, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "EIL Received State of Input Channels"
        '
        'S_IO_DT2_21
        '
        Me.S_IO_DT2_21.Location = New System.Drawing.Point(16, 74)
        Me.S_IO_DT2_21.Name = "S_IO_DT2_21"
        Me.S_IO_DT2_21.Size = New System.Drawing.Size(165, 20)
        Me.S_IO_DT2_21.SySimTooltip = "S_IO_DT2_2:OutputTextBox"
        Me.S_IO_DT2_21.TabIndex = 15
        '
        'S_IO_DT2_11
        '
        Me.S_IO_DT2_11.Location = New System.Drawing.Point(16, 51)
        Me.S_IO_DT2_11.Name = "S_IO_DT2_11"
        Me.S_IO_DT2_11.Size = New System.Drawing.Size(165, 20)
        Me.S_IO_DT2_11.SySimTooltip = "S_IO_DT2_1:OutputTextBox"
        Me.S_IO_DT2_11.TabIndex = 14
        '
        'S_IO_DT1_21
        '
        Me.S_IO_DT1_21.Location = New System.Drawing.Point(16, 158)
        Me.S_IO_DT1_21.Name = "S_IO_DT1_21"
        Me.S_IO_DT1_21.Size = New System.Drawing.Size(95, 20)
        Me.S_IO_DT1_21.SySimTooltip = "S_IO_DT1_2:OutputTextBox"
        Me.S_IO_DT1_21.TabIndex = 13
        '
        'S_IO_DT1_11
        '
        Me.S_IO_DT1_11.Location = New System.Drawing.Point(16, 136)
        Me.S_IO_DT1_11.Name = "S_IO_DT1_11"
        Me.S_IO_DT1_11.Size = New System.Drawing.Size(95, 20)
        Me.S_IO_DT1_11.SySimTooltip = "S_IO_DT1_1:OutputTextBox"
        Me.S_IO_DT1_11.TabIndex = 12
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(184, 77)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(98, 13)
        Me.Label111.TabIndex = 11
        Me.Label111.Text = "Output_Channel_N"
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(184, 54)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(96, 13)
        Me.Label112.TabIndex = 10
        Me.Label112.Text = "Output_Channel_1"
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(114, 161)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(90, 13)
        Me.Label114.TabIndex = 8
        Me.Label114.Text = "Input_Channel_N"
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(114, 139)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(88, 13)
        Me.Label115.TabIndex = 7
        Me.Label115.Text = "Input_Channel_1"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.GroupBox28)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(652, 94)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Output Channel State to Adjacent IO System"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.Label40)
        Me.GroupBox2.Controls.Add(Me.Label41)
        Me.GroupBox2.Controls.Add(Me.Out_BL6_D21)
        Me.GroupBox2.Controls.Add(Me.Out_BL6_D11)
        Me.GroupBox2.Location = New System.Drawing.Point(397, 17)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(244, 69)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Physical Output Channel N"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(113, 45)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(43, 13)
        Me.Label40.TabIndex = 24
        Me.Label40.Text = "VOC_N"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(113, 20)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(44, 13)
        Me.Label41.TabIndex = 35
        Me.Label41.Text = "ROC_N"
        '
        'Out_BL6_D21
        '
        Me.Out_BL6_D21.Location = New System.Drawing.Point(16, 42)
        Me.Out_BL6_D21.Name = "Out_BL6_D21"
        Me.Out_BL6_D21.Size = New System.Drawing.Size(95, 20)
        Me.Out_BL6_D21.SySimTooltip = "Out_BL6_D2:OutputTextBox"
        Me.Out_BL6_D21.TabIndex = 34
        '
        'Out_BL6_D11
        '
        Me.Out_BL6_D11.Location = New System.Drawing.Point(16, 16)
        Me.Out_BL6_D11.Name = "Out_BL6_D11"
        Me.Out_BL6_D11.Size = New System.Drawing.Size(95, 20)
        Me.Out_BL6_D11.SySimTooltip = "Out_BL6_D1:OutputTextBox"
        Me.Out_BL6_D11.TabIndex = 33
        '
        'GroupBox28
        '
        Me.GroupBox28.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox28.Controls.Add(Me.Out_BL5_D21)
        Me.GroupBox28.Controls.Add(Me.Out_BL5_D11)
        Me.GroupBox28.Controls.Add(Me.Label76)
        Me.GroupBox28.Controls.Add(Me.Label77)
        Me.GroupBox28.Location = New System.Drawing.Point(12, 17)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(244, 69)
        Me.GroupBox28.TabIndex = 13
        Me.GroupBox28.TabStop = False
        Me.GroupBox28.Text = "Physical Output Channel 1 "
        '
        'Out_BL5_D21
        '
        Me.Out_BL5_D21.Location = New System.Drawing.Point(16, 42)
        Me.Out_BL5_D21.Name = "Out_BL5_D21"
        Me.Out_BL5_D21.Size = New System.Drawing.Size(95, 20)
        Me.Out_BL5_D21.SySimTooltip = "Out_BL5_D2:OutputTextBox"
        Me.Out_BL5_D21.TabIndex = 1
        '
        'Out_BL5_D11
        '
        Me.Out_BL5_D11.Location = New System.Drawing.Point(16, 16)
        Me.Out_BL5_D11.Name = "Out_BL5_D11"
        Me.Out_BL5_D11.Size = New System.Drawing.Size(95, 20)
        Me.Out_BL5_D11.SySimTooltip = "Out_BL5_D1:OutputTextBox"
        Me.Out_BL5_D11.TabIndex = 0
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(114, 45)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(41, 13)
        Me.Label76.TabIndex = 23
        Me.Label76.Text = "VOC_1"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(114, 20)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(42, 13)
        Me.Label77.TabIndex = 15
        Me.Label77.Text = "ROC_1"
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Location = New System.Drawing.Point(632, 8)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(672, 709)
        Me.TabControl2.TabIndex = 0
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.RichTextBox1)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(664, 683)
        Me.TabPage7.TabIndex = 1
        Me.TabPage7.Text = "GUI Version"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.RichTextBox1.Location = New System.Drawing.Point(15, 14)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(172, 154)
        Me.RichTextBox1.TabIndex = 1
        Me.RichTextBox1.Text = "IO GUI" & Global.Microsoft.VisualBasic.ChrW(10) & "Iteration: 10" & Global.Microsoft.VisualBasic.ChrW(10) & "PTC Model Version: 17" & Global.Microsoft.VisualBasic.ChrW(10) & "Date of delivery: " &
    "24.01.2022" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & "Integrated generic" & Global.Microsoft.VisualBasic.ChrW(10) & "Iteration: 8" & Global.Microsoft.VisualBasic.ChrW(10) & "PTC Model Version: 17" & Global.Microsoft.VisualBasic.ChrW(10) & "" &
    "Date of delivery: 14.01.2022"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(3, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(623, 709)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.GroupBox16)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(615, 683)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Channel Configuration"
        '
        'GroupBox16
        '
        Me.GroupBox16.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox16.Controls.Add(Me.GroupBox21)
        Me.GroupBox16.Controls.Add(Me.GroupBox27)
        Me.GroupBox16.Controls.Add(Me.GroupBox19)
        Me.GroupBox16.Controls.Add(Me.GroupBox20)
        Me.GroupBox16.Controls.Add(Me.GroupBox18)
        Me.GroupBox16.Controls.Add(Me.GroupBox17)
        Me.GroupBox16.Location = New System.Drawing.Point(5, 7)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(605, 435)
        Me.GroupBox16.TabIndex = 0
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Channel Configuration  "
        '
        'GroupBox21
        '
        Me.GroupBox21.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox21.Controls.Add(Me.Label35)
        Me.GroupBox21.Controls.Add(Me.In_BL10_D61)
        Me.GroupBox21.Location = New System.Drawing.Point(307, 236)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(292, 61)
        Me.GroupBox21.TabIndex = 32
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Flashing "
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(99, 32)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(121, 13)
        Me.Label35.TabIndex = 30
        Me.Label35.Text = "Con_t_Flash_Period[ms]"
        '
        'In_BL10_D61
        '
        Me.In_BL10_D61.Location = New System.Drawing.Point(5, 29)
        Me.In_BL10_D61.Name = "In_BL10_D61"
        Me.In_BL10_D61.Size = New System.Drawing.Size(91, 20)
        Me.In_BL10_D61.SySimTooltip = "In_BL10_D6:InputIntegerBox"
        Me.In_BL10_D61.TabIndex = 34
        Me.In_BL10_D61.Text = "4000"
        '
        'GroupBox27
        '
        Me.GroupBox27.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox27.Controls.Add(Me.In_BL3_D61)
        Me.GroupBox27.Controls.Add(Me.Label23)
        Me.GroupBox27.Location = New System.Drawing.Point(8, 236)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(292, 61)
        Me.GroupBox27.TabIndex = 25
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Text = "Disturbance Physical Output Channel"
        '
        'In_BL3_D61
        '
        Me.In_BL3_D61.Location = New System.Drawing.Point(5, 13)
        Me.In_BL3_D61.Maximum = 1
        Me.In_BL3_D61.Name = "In_BL3_D61"
        Me.In_BL3_D61.Size = New System.Drawing.Size(40, 45)
        Me.In_BL3_D61.SySimTooltip = "In_BL3_D6:BoolSlider"
        Me.In_BL3_D61.TabIndex = 31
        Me.In_BL3_D61.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(46, 28)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(164, 13)
        Me.Label23.TabIndex = 30
        Me.Label23.Text = "Con_Disturbance_Switch_Off_All"
        '
        'GroupBox19
        '
        Me.GroupBox19.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox19.Controls.Add(Me.In_BL7_D61)
        Me.GroupBox19.Controls.Add(Me.In_BL7_D51)
        Me.GroupBox19.Controls.Add(Me.Label46)
        Me.GroupBox19.Controls.Add(Me.Label45)
        Me.GroupBox19.Controls.Add(Me.Label42)
        Me.GroupBox19.Controls.Add(Me.Out_BL7_D31)
        Me.GroupBox19.Controls.Add(Me.Label21)
        Me.GroupBox19.Controls.Add(Me.In_BL7_D41)
        Me.GroupBox19.Location = New System.Drawing.Point(8, 302)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(292, 127)
        Me.GroupBox19.TabIndex = 20
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Input Channel 1"
        '
        'In_BL7_D61
        '
        Me.In_BL7_D61.Location = New System.Drawing.Point(6, 98)
        Me.In_BL7_D61.Name = "In_BL7_D61"
        Me.In_BL7_D61.Size = New System.Drawing.Size(91, 20)
        Me.In_BL7_D61.SySimTooltip = "In_BL7_D6:InputIntegerBox"
        Me.In_BL7_D61.TabIndex = 37
        Me.In_BL7_D61.Text = "2000"
        '
        'In_BL7_D51
        '
        Me.In_BL7_D51.Location = New System.Drawing.Point(6, 72)
        Me.In_BL7_D51.Name = "In_BL7_D51"
        Me.In_BL7_D51.Size = New System.Drawing.Size(91, 20)
        Me.In_BL7_D51.SySimTooltip = "In_BL7_D5:InputIntegerBox"
        Me.In_BL7_D51.TabIndex = 36
        Me.In_BL7_D51.Text = "2000"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(99, 102)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(161, 13)
        Me.Label46.TabIndex = 35
        Me.Label46.Text = "Con_tmax_Switching_Period[ms]"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(99, 75)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(191, 13)
        Me.Label45.TabIndex = 34
        Me.Label45.Text = "Con_t_Message_Delay_Time_OFF[ms]"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(99, 50)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(187, 13)
        Me.Label42.TabIndex = 33
        Me.Label42.Text = "Con_t_Message_Delay_Time_ON[ms]"
        '
        'Out_BL7_D31
        '
        Me.Out_BL7_D31.FormattingEnabled = True
        Me.Out_BL7_D31.Items.AddRange(New Object() {"SINGLE", "ANTIVALENT", "EQUIVALENT"})
        Me.Out_BL7_D31.Location = New System.Drawing.Point(6, 19)
        Me.Out_BL7_D31.Name = "Out_BL7_D31"
        Me.Out_BL7_D31.Size = New System.Drawing.Size(91, 21)
        Me.Out_BL7_D31.SySimTooltip = "Out_BL7_D3:InputComboBox"
        Me.Out_BL7_D31.TabIndex = 31
        Me.Out_BL7_D31.Text = "SINGLE"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(99, 23)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(101, 13)
        Me.Label21.TabIndex = 32
        Me.Label21.Text = "Con_Channel_Type"
        '
        'In_BL7_D41
        '
        Me.In_BL7_D41.Location = New System.Drawing.Point(6, 46)
        Me.In_BL7_D41.Name = "In_BL7_D41"
        Me.In_BL7_D41.Size = New System.Drawing.Size(91, 20)
        Me.In_BL7_D41.SySimTooltip = "In_BL7_D4:InputIntegerBox"
        Me.In_BL7_D41.TabIndex = 30
        Me.In_BL7_D41.Text = "2000"
        '
        'GroupBox20
        '
        Me.GroupBox20.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox20.Controls.Add(Me.Label50)
        Me.GroupBox20.Controls.Add(Me.Label49)
        Me.GroupBox20.Controls.Add(Me.Label48)
        Me.GroupBox20.Controls.Add(Me.Label47)
        Me.GroupBox20.Controls.Add(Me.In_BL8_D62)
        Me.GroupBox20.Controls.Add(Me.In_BL8_D52)
        Me.GroupBox20.Controls.Add(Me.In_BL8_D41)
        Me.GroupBox20.Controls.Add(Me.In_BL8_D31)
        Me.GroupBox20.Location = New System.Drawing.Point(306, 302)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(292, 127)
        Me.GroupBox20.TabIndex = 21
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Input Channel N"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(100, 101)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(161, 13)
        Me.Label50.TabIndex = 26
        Me.Label50.Text = "Con_tmax_Switching_Period[ms]"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(100, 76)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(191, 13)
        Me.Label49.TabIndex = 27
        Me.Label49.Text = "Con_t_Message_Delay_Time_OFF[ms]"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(100, 50)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(187, 13)
        Me.Label48.TabIndex = 28
        Me.Label48.Text = "Con_t_Message_Delay_Time_ON[ms]"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(100, 23)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(101, 13)
        Me.Label47.TabIndex = 29
        Me.Label47.Text = "Con_Channel_Type"
        '
        'In_BL8_D62
        '
        Me.In_BL8_D62.Location = New System.Drawing.Point(6, 98)
        Me.In_BL8_D62.Name = "In_BL8_D62"
        Me.In_BL8_D62.Size = New System.Drawing.Size(91, 20)
        Me.In_BL8_D62.SySimTooltip = "In_BL8_D6:InputIntegerBox"
        Me.In_BL8_D62.TabIndex = 25
        Me.In_BL8_D62.Text = "2000"
        '
        'In_BL8_D52
        '
        Me.In_BL8_D52.Location = New System.Drawing.Point(6, 72)
        Me.In_BL8_D52.Name = "In_BL8_D52"
        Me.In_BL8_D52.Size = New System.Drawing.Size(91, 20)
        Me.In_BL8_D52.SySimTooltip = "In_BL8_D5:InputIntegerBox"
        Me.In_BL8_D52.TabIndex = 24
        Me.In_BL8_D52.Text = "2000"
        '
        'In_BL8_D41
        '
        Me.In_BL8_D41.Location = New System.Drawing.Point(6, 46)
        Me.In_BL8_D41.Name = "In_BL8_D41"
        Me.In_BL8_D41.Size = New System.Drawing.Size(91, 20)
        Me.In_BL8_D41.SySimTooltip = "In_BL8_D4:InputIntegerBox"
        Me.In_BL8_D41.TabIndex = 23
        Me.In_BL8_D41.Text = "2000"
        '
        'In_BL8_D31
        '
        Me.In_BL8_D31.FormattingEnabled = True
        Me.In_BL8_D31.Items.AddRange(New Object() {"SINGLE", "ANTIVALENT", "EQUIVALENT"})
        Me.In_BL8_D31.Location = New System.Drawing.Point(6, 19)
        Me.In_BL8_D31.Name = "In_BL8_D31"
        Me.In_BL8_D31.Size = New System.Drawing.Size(91, 21)
        Me.In_BL8_D31.SySimTooltip = "In_BL8_D3:InputComboBox"
        Me.In_BL8_D31.TabIndex = 22
        Me.In_BL8_D31.Text = "ANTIVALENT"
        '
        'GroupBox18
        '
        Me.GroupBox18.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox18.Controls.Add(Me.Label17)
        Me.GroupBox18.Controls.Add(Me.In_BL6_D63)
        Me.GroupBox18.Controls.Add(Me.In_BL6_D31)
        Me.GroupBox18.Controls.Add(Me.Label36)
        Me.GroupBox18.Controls.Add(Me.In_BL10_D51)
        Me.GroupBox18.Controls.Add(Me.In_BL6_D51)
        Me.GroupBox18.Controls.Add(Me.In_BL6_D41)
        Me.GroupBox18.Controls.Add(Me.Label37)
        Me.GroupBox18.Controls.Add(Me.Label38)
        Me.GroupBox18.Controls.Add(Me.Label39)
        Me.GroupBox18.Location = New System.Drawing.Point(306, 58)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(292, 174)
        Me.GroupBox18.TabIndex = 19
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Output Channel N"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(100, 149)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(140, 13)
        Me.Label17.TabIndex = 47
        Me.Label17.Text = "Con_t_Flash_Duty_Cycle[%]"
        '
        'In_BL6_D63
        '
        Me.In_BL6_D63.Location = New System.Drawing.Point(6, 120)
        Me.In_BL6_D63.Name = "In_BL6_D63"
        Me.In_BL6_D63.Size = New System.Drawing.Size(91, 20)
        Me.In_BL6_D63.SySimTooltip = "In_BL6_D6:InputIntegerBox"
        Me.In_BL6_D63.TabIndex = 35
        Me.In_BL6_D63.Text = "2000"
        '
        'In_BL6_D31
        '
        Me.In_BL6_D31.Location = New System.Drawing.Point(6, 19)
        Me.In_BL6_D31.Maximum = 1
        Me.In_BL6_D31.Name = "In_BL6_D31"
        Me.In_BL6_D31.Size = New System.Drawing.Size(40, 45)
        Me.In_BL6_D31.SySimTooltip = "In_BL6_D3:BoolSlider"
        Me.In_BL6_D31.TabIndex = 46
        Me.In_BL6_D31.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(47, 34)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(79, 13)
        Me.Label36.TabIndex = 45
        Me.Label36.Text = "Con_Monitored"
        '
        'In_BL10_D51
        '
        Me.In_BL10_D51.Location = New System.Drawing.Point(6, 146)
        Me.In_BL10_D51.Name = "In_BL10_D51"
        Me.In_BL10_D51.Size = New System.Drawing.Size(91, 20)
        Me.In_BL10_D51.SySimTooltip = "In_BL10_D5:InputIntegerBox"
        Me.In_BL10_D51.TabIndex = 4
        Me.In_BL10_D51.Text = "50"
        '
        'In_BL6_D51
        '
        Me.In_BL6_D51.Location = New System.Drawing.Point(6, 95)
        Me.In_BL6_D51.Name = "In_BL6_D51"
        Me.In_BL6_D51.Size = New System.Drawing.Size(91, 20)
        Me.In_BL6_D51.SySimTooltip = "In_BL6_D5:InputIntegerBox"
        Me.In_BL6_D51.TabIndex = 43
        Me.In_BL6_D51.Text = "2000"
        '
        'In_BL6_D41
        '
        Me.In_BL6_D41.FormattingEnabled = True
        Me.In_BL6_D41.Items.AddRange(New Object() {"SINGLE", "ANTIVALENT", "EQUIVALENT"})
        Me.In_BL6_D41.Location = New System.Drawing.Point(6, 69)
        Me.In_BL6_D41.Name = "In_BL6_D41"
        Me.In_BL6_D41.Size = New System.Drawing.Size(91, 21)
        Me.In_BL6_D41.SySimTooltip = "In_BL6_D4:InputComboBox"
        Me.In_BL6_D41.TabIndex = 42
        Me.In_BL6_D41.Text = "ANTIVALENT"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(100, 123)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(166, 13)
        Me.Label37.TabIndex = 39
        Me.Label37.Text = "Con_t_Activation_Delay_OFF[ms]"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(100, 98)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(162, 13)
        Me.Label38.TabIndex = 38
        Me.Label38.Text = "Con_t_Activation_Delay_ON[ms]"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(100, 73)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(101, 13)
        Me.Label39.TabIndex = 37
        Me.Label39.Text = "Con_Channel_Type"
        '
        'GroupBox17
        '
        Me.GroupBox17.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox17.Controls.Add(Me.Label34)
        Me.GroupBox17.Controls.Add(Me.In_BL9_D61)
        Me.GroupBox17.Controls.Add(Me.Label27)
        Me.GroupBox17.Controls.Add(Me.In_BL5_D63)
        Me.GroupBox17.Controls.Add(Me.In_BL5_D31)
        Me.GroupBox17.Controls.Add(Me.Label26)
        Me.GroupBox17.Controls.Add(Me.Label25)
        Me.GroupBox17.Controls.Add(Me.Label24)
        Me.GroupBox17.Controls.Add(Me.In_BL5_D51)
        Me.GroupBox17.Controls.Add(Me.In_BL5_D41)
        Me.GroupBox17.Location = New System.Drawing.Point(8, 61)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(292, 171)
        Me.GroupBox17.TabIndex = 18
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Output Channel 1 "
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(99, 146)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(140, 13)
        Me.Label34.TabIndex = 48
        Me.Label34.Text = "Con_t_Flash_Duty_Cycle[%]"
        '
        'In_BL9_D61
        '
        Me.In_BL9_D61.Location = New System.Drawing.Point(6, 146)
        Me.In_BL9_D61.Name = "In_BL9_D61"
        Me.In_BL9_D61.Size = New System.Drawing.Size(91, 20)
        Me.In_BL9_D61.SySimTooltip = "In_BL9_D6:InputIntegerBox"
        Me.In_BL9_D61.TabIndex = 28
        Me.In_BL9_D61.Text = "50"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(45, 34)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(79, 13)
        Me.Label27.TabIndex = 34
        Me.Label27.Text = "Con_Monitored"
        '
        'In_BL5_D63
        '
        Me.In_BL5_D63.Location = New System.Drawing.Point(6, 120)
        Me.In_BL5_D63.Name = "In_BL5_D63"
        Me.In_BL5_D63.Size = New System.Drawing.Size(91, 20)
        Me.In_BL5_D63.SySimTooltip = "In_BL5_D6:InputIntegerBox"
        Me.In_BL5_D63.TabIndex = 47
        Me.In_BL5_D63.Text = "2000"
        '
        'In_BL5_D31
        '
        Me.In_BL5_D31.Location = New System.Drawing.Point(5, 19)
        Me.In_BL5_D31.Maximum = 1
        Me.In_BL5_D31.Name = "In_BL5_D31"
        Me.In_BL5_D31.Size = New System.Drawing.Size(40, 45)
        Me.In_BL5_D31.SySimTooltip = "In_BL5_D3:BoolSlider"
        Me.In_BL5_D31.TabIndex = 33
        Me.In_BL5_D31.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(99, 123)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(166, 13)
        Me.Label26.TabIndex = 30
        Me.Label26.Text = "Con_t_Activation_Delay_OFF[ms]"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(99, 99)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(162, 13)
        Me.Label25.TabIndex = 29
        Me.Label25.Text = "Con_t_Activation_Delay_ON[ms]"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(99, 73)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(101, 13)
        Me.Label24.TabIndex = 28
        Me.Label24.Text = "Con_Channel_Type"
        '
        'In_BL5_D51
        '
        Me.In_BL5_D51.Location = New System.Drawing.Point(6, 95)
        Me.In_BL5_D51.Name = "In_BL5_D51"
        Me.In_BL5_D51.Size = New System.Drawing.Size(91, 20)
        Me.In_BL5_D51.SySimTooltip = "In_BL5_D5:InputIntegerBox"
        Me.In_BL5_D51.TabIndex = 27
        Me.In_BL5_D51.Text = "2000"
        '
        'In_BL5_D41
        '
        Me.In_BL5_D41.FormattingEnabled = True
        Me.In_BL5_D41.Items.AddRange(New Object() {"SINGLE", "ANTIVALENT", "EQUIVALENT"})
        Me.In_BL5_D41.Location = New System.Drawing.Point(6, 69)
        Me.In_BL5_D41.Name = "In_BL5_D41"
        Me.In_BL5_D41.Size = New System.Drawing.Size(91, 21)
        Me.In_BL5_D41.SySimTooltip = "In_BL5_D4:InputComboBox"
        Me.In_BL5_D41.TabIndex = 26
        Me.In_BL5_D41.Text = "SINGLE"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.Label79)
        Me.TabPage2.Controls.Add(Me.GroupBox9)
        Me.TabPage2.Controls.Add(Me.GroupBox12)
        Me.TabPage2.Controls.Add(Me.GroupBox33)
        Me.TabPage2.Controls.Add(Me.GroupBox37)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(615, 683)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Input SCI | Input EST"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(6, 595)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(323, 78)
        Me.Label79.TabIndex = 41
        Me.Label79.Text = "To setup the EfeS into OPERATIONAL press the following buttons:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "T1in_Power_On" &
    "_Detected" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "T4in_Booted" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "T5in_SCP_Co" &
    "nnection_Established" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "T49in_Enable_Or_Connect_PDI_EfeS"
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox9.Controls.Add(Me.Checksum_Used1)
        Me.GroupBox9.Controls.Add(Me.Label43)
        Me.GroupBox9.Location = New System.Drawing.Point(331, 507)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(278, 81)
        Me.GroupBox9.TabIndex = 42
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Configuration (Primary/Secondary)"
        '
        'Checksum_Used1
        '
        Me.Checksum_Used1.Location = New System.Drawing.Point(6, 22)
        Me.Checksum_Used1.Maximum = 1
        Me.Checksum_Used1.Name = "Checksum_Used1"
        Me.Checksum_Used1.Size = New System.Drawing.Size(40, 45)
        Me.Checksum_Used1.SySimTooltip = "Checksum_Used:BoolSlider"
        Me.Checksum_Used1.TabIndex = 55
        Me.Checksum_Used1.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(52, 36)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(176, 13)
        Me.Label43.TabIndex = 54
        Me.Label43.Text = "D23in_Con_Checksum_Data_Used"
        '
        'GroupBox12
        '
        Me.GroupBox12.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox12.Controls.Add(Me.GroupBox14)
        Me.GroupBox12.Controls.Add(Me.GroupBox15)
        Me.GroupBox12.Controls.Add(Me.GroupBox31)
        Me.GroupBox12.Location = New System.Drawing.Point(331, 6)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(278, 495)
        Me.GroupBox12.TabIndex = 41
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Subsystem - IO (Secondary)"
        '
        'GroupBox14
        '
        Me.GroupBox14.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox14.Controls.Add(Me.EsT_D21_tmax1)
        Me.GroupBox14.Controls.Add(Me.EsT_T7X1)
        Me.GroupBox14.Controls.Add(Me.EsT_T5X1)
        Me.GroupBox14.Controls.Add(Me.EsT_T4X1)
        Me.GroupBox14.Controls.Add(Me.EsT_T3X1)
        Me.GroupBox14.Controls.Add(Me.EsT_T2X1)
        Me.GroupBox14.Controls.Add(Me.EsT_T1X1)
        Me.GroupBox14.Controls.Add(Me.Label13)
        Me.GroupBox14.Controls.Add(Me.Label20)
        Me.GroupBox14.Controls.Add(Me.Label15)
        Me.GroupBox14.Controls.Add(Me.Label16)
        Me.GroupBox14.Controls.Add(Me.Label44)
        Me.GroupBox14.Controls.Add(Me.Label51)
        Me.GroupBox14.Controls.Add(Me.Label52)
        Me.GroupBox14.Location = New System.Drawing.Point(7, 233)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(265, 252)
        Me.GroupBox14.TabIndex = 37
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Internal Events (EST_IO)"
        '
        'EsT_D21_tmax1
        '
        Me.EsT_D21_tmax1.Location = New System.Drawing.Point(7, 26)
        Me.EsT_D21_tmax1.Name = "EsT_D21_tmax1"
        Me.EsT_D21_tmax1.Size = New System.Drawing.Size(50, 20)
        Me.EsT_D21_tmax1.SySimTooltip = "EST_D21_tmax:InputIntegerBox"
        Me.EsT_D21_tmax1.TabIndex = 48
        Me.EsT_D21_tmax1.Text = "10000"
        '
        'EsT_T7X1
        '
        Me.EsT_T7X1.Location = New System.Drawing.Point(7, 187)
        Me.EsT_T7X1.Name = "EsT_T7X1"
        Me.EsT_T7X1.Size = New System.Drawing.Size(50, 23)
        Me.EsT_T7X1.SySimTooltip = "EST_T7X:PulseButton"
        Me.EsT_T7X1.TabIndex = 47
        Me.EsT_T7X1.Text = "T7"
        Me.EsT_T7X1.UseVisualStyleBackColor = True
        '
        'EsT_T5X1
        '
        Me.EsT_T5X1.Location = New System.Drawing.Point(7, 161)
        Me.EsT_T5X1.Name = "EsT_T5X1"
        Me.EsT_T5X1.Size = New System.Drawing.Size(50, 23)
        Me.EsT_T5X1.SySimTooltip = "EST_T5X:PulseButton"
        Me.EsT_T5X1.TabIndex = 46
        Me.EsT_T5X1.Text = "T5"
        Me.EsT_T5X1.UseVisualStyleBackColor = True
        '
        'EsT_T4X1
        '
        Me.EsT_T4X1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.EsT_T4X1.Location = New System.Drawing.Point(7, 135)
        Me.EsT_T4X1.Name = "EsT_T4X1"
        Me.EsT_T4X1.Size = New System.Drawing.Size(50, 23)
        Me.EsT_T4X1.SySimTooltip = "EST_T4X:PulseButton"
        Me.EsT_T4X1.TabIndex = 45
        Me.EsT_T4X1.Text = "T4"
        Me.EsT_T4X1.UseVisualStyleBackColor = False
        '
        'EsT_T3X1
        '
        Me.EsT_T3X1.Location = New System.Drawing.Point(7, 109)
        Me.EsT_T3X1.Name = "EsT_T3X1"
        Me.EsT_T3X1.Size = New System.Drawing.Size(50, 23)
        Me.EsT_T3X1.SySimTooltip = "EST_T3X:PulseButton"
        Me.EsT_T3X1.TabIndex = 44
        Me.EsT_T3X1.Text = "T3"
        Me.EsT_T3X1.UseVisualStyleBackColor = True
        '
        'EsT_T2X1
        '
        Me.EsT_T2X1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.EsT_T2X1.Location = New System.Drawing.Point(7, 83)
        Me.EsT_T2X1.Name = "EsT_T2X1"
        Me.EsT_T2X1.Size = New System.Drawing.Size(50, 23)
        Me.EsT_T2X1.SySimTooltip = "EST_T2X:PulseButton"
        Me.EsT_T2X1.TabIndex = 43
        Me.EsT_T2X1.Text = "T2"
        Me.EsT_T2X1.UseVisualStyleBackColor = False
        '
        'EsT_T1X1
        '
        Me.EsT_T1X1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.EsT_T1X1.Location = New System.Drawing.Point(7, 57)
        Me.EsT_T1X1.Name = "EsT_T1X1"
        Me.EsT_T1X1.Size = New System.Drawing.Size(50, 23)
        Me.EsT_T1X1.SySimTooltip = "EST_T1X:PulseButton"
        Me.EsT_T1X1.TabIndex = 42
        Me.EsT_T1X1.Text = "T1"
        Me.EsT_T1X1.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(61, 30)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(195, 13)
        Me.Label13.TabIndex = 41
        Me.Label13.Text = "D21in_Con_tmax_No_Maintenence[ms]"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(60, 192)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(184, 13)
        Me.Label20.TabIndex = 31
        Me.Label20.Text = "T7in_Invalid_Or_Missing_Basic_Data"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(60, 166)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(114, 13)
        Me.Label15.TabIndex = 30
        Me.Label15.Text = "T5in_SIL_Not_Fulfilled"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(60, 140)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(68, 13)
        Me.Label16.TabIndex = 29
        Me.Label16.Text = "T4in_Booted"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(60, 114)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(62, 13)
        Me.Label44.TabIndex = 28
        Me.Label44.Text = "T3in_Reset"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(60, 88)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(134, 13)
        Me.Label51.TabIndex = 27
        Me.Label51.Text = "T2in_Power_Off_Detected"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(60, 62)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(134, 13)
        Me.Label52.TabIndex = 26
        Me.Label52.Text = "T1in_Power_On_Detected"
        '
        'GroupBox15
        '
        Me.GroupBox15.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox15.Controls.Add(Me.ScI_T22X1)
        Me.GroupBox15.Controls.Add(Me.ScI_T21X1)
        Me.GroupBox15.Controls.Add(Me.ScI_T20X1)
        Me.GroupBox15.Controls.Add(Me.Label53)
        Me.GroupBox15.Controls.Add(Me.Label54)
        Me.GroupBox15.Controls.Add(Me.Label55)
        Me.GroupBox15.Location = New System.Drawing.Point(6, 128)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(266, 100)
        Me.GroupBox15.TabIndex = 37
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Internal Error Events (SAP_SubS_IO)"
        '
        'ScI_T22X1
        '
        Me.ScI_T22X1.Location = New System.Drawing.Point(7, 65)
        Me.ScI_T22X1.Name = "ScI_T22X1"
        Me.ScI_T22X1.Size = New System.Drawing.Size(50, 23)
        Me.ScI_T22X1.SySimTooltip = "SCI_T22X:PulseButton"
        Me.ScI_T22X1.TabIndex = 32
        Me.ScI_T22X1.Text = "T22"
        Me.ScI_T22X1.UseVisualStyleBackColor = True
        '
        'ScI_T21X1
        '
        Me.ScI_T21X1.Location = New System.Drawing.Point(7, 41)
        Me.ScI_T21X1.Name = "ScI_T21X1"
        Me.ScI_T21X1.Size = New System.Drawing.Size(50, 23)
        Me.ScI_T21X1.SySimTooltip = "SCI_T21X:PulseButton"
        Me.ScI_T21X1.TabIndex = 31
        Me.ScI_T21X1.Text = "T21"
        Me.ScI_T21X1.UseVisualStyleBackColor = True
        '
        'ScI_T20X1
        '
        Me.ScI_T20X1.Location = New System.Drawing.Point(7, 17)
        Me.ScI_T20X1.Name = "ScI_T20X1"
        Me.ScI_T20X1.Size = New System.Drawing.Size(50, 23)
        Me.ScI_T20X1.SySimTooltip = "SCI_T20X:PulseButton"
        Me.ScI_T20X1.TabIndex = 30
        Me.ScI_T20X1.Text = "T20"
        Me.ScI_T20X1.UseVisualStyleBackColor = True
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(62, 70)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(155, 13)
        Me.Label53.TabIndex = 29
        Me.Label53.Text = "T22in_Content_Telegram_Error"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(62, 46)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(149, 13)
        Me.Label54.TabIndex = 28
        Me.Label54.Text = "T21in_Formal_Telegram_Error"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(62, 22)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(107, 13)
        Me.Label55.TabIndex = 27
        Me.Label55.Text = "T20in_Protocol_Error"
        '
        'GroupBox31
        '
        Me.GroupBox31.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox31.Controls.Add(Me.ScI_D4X1)
        Me.GroupBox31.Controls.Add(Me.ScI_D3X1)
        Me.GroupBox31.Controls.Add(Me.Label56)
        Me.GroupBox31.Controls.Add(Me.Label57)
        Me.GroupBox31.Location = New System.Drawing.Point(6, 20)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(266, 102)
        Me.GroupBox31.TabIndex = 35
        Me.GroupBox31.TabStop = False
        Me.GroupBox31.Text = "Configuration (SAP_SubS_IO)"
        '
        'ScI_D4X1
        '
        Me.ScI_D4X1.Location = New System.Drawing.Point(7, 72)
        Me.ScI_D4X1.Name = "ScI_D4X1"
        Me.ScI_D4X1.Size = New System.Drawing.Size(50, 20)
        Me.ScI_D4X1.SySimTooltip = "SCI_D4X:InputTextBox"
        Me.ScI_D4X1.TabIndex = 38
        Me.ScI_D4X1.Text = "123"
        '
        'ScI_D3X1
        '
        Me.ScI_D3X1.Location = New System.Drawing.Point(7, 45)
        Me.ScI_D3X1.Name = "ScI_D3X1"
        Me.ScI_D3X1.Size = New System.Drawing.Size(50, 20)
        Me.ScI_D3X1.SySimTooltip = "SCI_D3X:InputTextBox"
        Me.ScI_D3X1.TabIndex = 37
        Me.ScI_D3X1.Text = "1"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(62, 75)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(139, 13)
        Me.Label56.TabIndex = 36
        Me.Label56.Text = "D4in_Con_Checksum_Data"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(62, 48)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(119, 13)
        Me.Label57.TabIndex = 35
        Me.Label57.Text = "D3in_Con_PDI_Version"
        '
        'GroupBox33
        '
        Me.GroupBox33.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox33.Controls.Add(Me.GroupBox34)
        Me.GroupBox33.Controls.Add(Me.GroupBox35)
        Me.GroupBox33.Controls.Add(Me.GroupBox36)
        Me.GroupBox33.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.Size = New System.Drawing.Size(268, 495)
        Me.GroupBox33.TabIndex = 40
        Me.GroupBox33.TabStop = False
        Me.GroupBox33.Text = "Subsystem - Electronic Interlocking (Primary)"
        '
        'GroupBox34
        '
        Me.GroupBox34.Controls.Add(Me.S_SCI_T49_New1)
        Me.GroupBox34.Controls.Add(Me.S_SCI_T48_New1)
        Me.GroupBox34.Controls.Add(Me.S_SCI_T45_New1)
        Me.GroupBox34.Controls.Add(Me.S_SCI_T44_New1)
        Me.GroupBox34.Controls.Add(Me.Label58)
        Me.GroupBox34.Controls.Add(Me.Label59)
        Me.GroupBox34.Controls.Add(Me.Label60)
        Me.GroupBox34.Controls.Add(Me.Label61)
        Me.GroupBox34.Location = New System.Drawing.Point(6, 299)
        Me.GroupBox34.Name = "GroupBox34"
        Me.GroupBox34.Size = New System.Drawing.Size(261, 140)
        Me.GroupBox34.TabIndex = 40
        Me.GroupBox34.TabStop = False
        Me.GroupBox34.Text = "Internal Events (S_SCI_EfeS_Prim)"
        '
        'S_SCI_T49_New1
        '
        Me.S_SCI_T49_New1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.S_SCI_T49_New1.Location = New System.Drawing.Point(6, 106)
        Me.S_SCI_T49_New1.Name = "S_SCI_T49_New1"
        Me.S_SCI_T49_New1.Size = New System.Drawing.Size(50, 23)
        Me.S_SCI_T49_New1.SySimTooltip = "S_SCI_T49_New:PulseButton"
        Me.S_SCI_T49_New1.TabIndex = 31
        Me.S_SCI_T49_New1.Text = "T49"
        Me.S_SCI_T49_New1.UseVisualStyleBackColor = False
        '
        'S_SCI_T48_New1
        '
        Me.S_SCI_T48_New1.Location = New System.Drawing.Point(6, 77)
        Me.S_SCI_T48_New1.Name = "S_SCI_T48_New1"
        Me.S_SCI_T48_New1.Size = New System.Drawing.Size(50, 23)
        Me.S_SCI_T48_New1.SySimTooltip = "S_SCI_T48_New:PulseButton"
        Me.S_SCI_T48_New1.TabIndex = 30
        Me.S_SCI_T48_New1.Text = "T48"
        Me.S_SCI_T48_New1.UseVisualStyleBackColor = True
        '
        'S_SCI_T45_New1
        '
        Me.S_SCI_T45_New1.Location = New System.Drawing.Point(6, 48)
        Me.S_SCI_T45_New1.Name = "S_SCI_T45_New1"
        Me.S_SCI_T45_New1.Size = New System.Drawing.Size(50, 23)
        Me.S_SCI_T45_New1.SySimTooltip = "S_SCI_T45_New:PulseButton"
        Me.S_SCI_T45_New1.TabIndex = 29
        Me.S_SCI_T45_New1.Text = "T45"
        Me.S_SCI_T45_New1.UseVisualStyleBackColor = True
        '
        'S_SCI_T44_New1
        '
        Me.S_SCI_T44_New1.Location = New System.Drawing.Point(6, 19)
        Me.S_SCI_T44_New1.Name = "S_SCI_T44_New1"
        Me.S_SCI_T44_New1.Size = New System.Drawing.Size(50, 23)
        Me.S_SCI_T44_New1.SySimTooltip = "S_SCI_T44_New:PulseButton"
        Me.S_SCI_T44_New1.TabIndex = 28
        Me.S_SCI_T44_New1.Text = "T44"
        Me.S_SCI_T44_New1.UseVisualStyleBackColor = True
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(54, 113)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(189, 13)
        Me.Label58.TabIndex = 27
        Me.Label58.Text = "T49in_Enable_Or_Connect_PDI_EfeS"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(54, 83)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(205, 13)
        Me.Label59.TabIndex = 25
        Me.Label59.Text = "T48in_Disable_Or_Disconnect_PDI_EfeS"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(54, 54)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(136, 13)
        Me.Label60.TabIndex = 23
        Me.Label60.Text = "T45in_Reset_Severe_Error"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(54, 25)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(139, 13)
        Me.Label61.TabIndex = 21
        Me.Label61.Text = "T44in_Initiate_Maintenance"
        '
        'GroupBox35
        '
        Me.GroupBox35.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox35.Controls.Add(Me.S_SCI_T221)
        Me.GroupBox35.Controls.Add(Me.S_SCI_T211)
        Me.GroupBox35.Controls.Add(Me.S_SCI_T201)
        Me.GroupBox35.Controls.Add(Me.Label109)
        Me.GroupBox35.Controls.Add(Me.Label62)
        Me.GroupBox35.Controls.Add(Me.Label63)
        Me.GroupBox35.Location = New System.Drawing.Point(6, 193)
        Me.GroupBox35.Name = "GroupBox35"
        Me.GroupBox35.Size = New System.Drawing.Size(262, 100)
        Me.GroupBox35.TabIndex = 39
        Me.GroupBox35.TabStop = False
        Me.GroupBox35.Text = "Internal Error Events (SAP_SubS_EIL)"
        '
        'S_SCI_T221
        '
        Me.S_SCI_T221.Location = New System.Drawing.Point(6, 66)
        Me.S_SCI_T221.Name = "S_SCI_T221"
        Me.S_SCI_T221.Size = New System.Drawing.Size(50, 23)
        Me.S_SCI_T221.SySimTooltip = "S_SCI_T22:PulseButton"
        Me.S_SCI_T221.TabIndex = 23
        Me.S_SCI_T221.Text = "T22"
        Me.S_SCI_T221.UseVisualStyleBackColor = True
        '
        'S_SCI_T211
        '
        Me.S_SCI_T211.Location = New System.Drawing.Point(6, 42)
        Me.S_SCI_T211.Name = "S_SCI_T211"
        Me.S_SCI_T211.Size = New System.Drawing.Size(50, 23)
        Me.S_SCI_T211.SySimTooltip = "S_SCI_T21:PulseButton"
        Me.S_SCI_T211.TabIndex = 22
        Me.S_SCI_T211.Text = "T21"
        Me.S_SCI_T211.UseVisualStyleBackColor = True
        '
        'S_SCI_T201
        '
        Me.S_SCI_T201.Location = New System.Drawing.Point(6, 18)
        Me.S_SCI_T201.Name = "S_SCI_T201"
        Me.S_SCI_T201.Size = New System.Drawing.Size(50, 23)
        Me.S_SCI_T201.SySimTooltip = "S_SCI_T20:PulseButton"
        Me.S_SCI_T201.TabIndex = 21
        Me.S_SCI_T201.Text = "T20"
        Me.S_SCI_T201.UseVisualStyleBackColor = True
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
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(54, 46)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(149, 13)
        Me.Label62.TabIndex = 18
        Me.Label62.Text = "T21in_Formal_Telegram_Error"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(54, 22)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(107, 13)
        Me.Label63.TabIndex = 17
        Me.Label63.Text = "T20in_Protocol_Error"
        '
        'GroupBox36
        '
        Me.GroupBox36.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox36.Controls.Add(Me.S_SCI_D21)
        Me.GroupBox36.Controls.Add(Me.S_SCI_D41)
        Me.GroupBox36.Controls.Add(Me.S_SCI_D31)
        Me.GroupBox36.Controls.Add(Me.S_SCI_T47_New1)
        Me.GroupBox36.Controls.Add(Me.S_SCI_D39_New1)
        Me.GroupBox36.Controls.Add(Me.Label64)
        Me.GroupBox36.Controls.Add(Me.Label65)
        Me.GroupBox36.Controls.Add(Me.Label72)
        Me.GroupBox36.Controls.Add(Me.Label70)
        Me.GroupBox36.Controls.Add(Me.Label71)
        Me.GroupBox36.Location = New System.Drawing.Point(6, 20)
        Me.GroupBox36.Name = "GroupBox36"
        Me.GroupBox36.Size = New System.Drawing.Size(262, 172)
        Me.GroupBox36.TabIndex = 37
        Me.GroupBox36.TabStop = False
        Me.GroupBox36.Text = "Configuration (SAP_SubS_EIL)"
        '
        'S_SCI_D21
        '
        Me.S_SCI_D21.Location = New System.Drawing.Point(6, 19)
        Me.S_SCI_D21.Name = "S_SCI_D21"
        Me.S_SCI_D21.Size = New System.Drawing.Size(50, 20)
        Me.S_SCI_D21.SySimTooltip = "S_SCI_D2:InputIntegerBox"
        Me.S_SCI_D21.TabIndex = 53
        Me.S_SCI_D21.Text = "100000"
        '
        'S_SCI_D41
        '
        Me.S_SCI_D41.Location = New System.Drawing.Point(6, 71)
        Me.S_SCI_D41.Name = "S_SCI_D41"
        Me.S_SCI_D41.Size = New System.Drawing.Size(50, 20)
        Me.S_SCI_D41.SySimTooltip = "S_SCI_D4:InputTextBox"
        Me.S_SCI_D41.TabIndex = 52
        Me.S_SCI_D41.Text = "123"
        '
        'S_SCI_D31
        '
        Me.S_SCI_D31.Location = New System.Drawing.Point(6, 45)
        Me.S_SCI_D31.Name = "S_SCI_D31"
        Me.S_SCI_D31.Size = New System.Drawing.Size(50, 20)
        Me.S_SCI_D31.SySimTooltip = "S_SCI_D3:InputTextBox"
        Me.S_SCI_D31.TabIndex = 51
        Me.S_SCI_D31.Text = "1"
        '
        'S_SCI_T47_New1
        '
        Me.S_SCI_T47_New1.Location = New System.Drawing.Point(6, 144)
        Me.S_SCI_T47_New1.Name = "S_SCI_T47_New1"
        Me.S_SCI_T47_New1.Size = New System.Drawing.Size(50, 23)
        Me.S_SCI_T47_New1.SySimTooltip = "S_SCI_T47_New:PulseButton"
        Me.S_SCI_T47_New1.TabIndex = 50
        Me.S_SCI_T47_New1.Text = "T47"
        Me.S_SCI_T47_New1.UseVisualStyleBackColor = True
        '
        'S_SCI_D39_New1
        '
        Me.S_SCI_D39_New1.Location = New System.Drawing.Point(6, 98)
        Me.S_SCI_D39_New1.Maximum = 1
        Me.S_SCI_D39_New1.Name = "S_SCI_D39_New1"
        Me.S_SCI_D39_New1.Size = New System.Drawing.Size(40, 45)
        Me.S_SCI_D39_New1.SySimTooltip = "S_SCI_D39_New:BoolSlider"
        Me.S_SCI_D39_New1.TabIndex = 49
        Me.S_SCI_D39_New1.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(54, 149)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(205, 13)
        Me.Label64.TabIndex = 48
        Me.Label64.Text = "T47in_Con_Other_PDI_Version_Available"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(54, 115)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(151, 13)
        Me.Label65.TabIndex = 46
        Me.Label65.Text = "D39in_Con_Last_PDI_Version"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(54, 22)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(188, 13)
        Me.Label72.TabIndex = 42
        Me.Label72.Text = "D2in_Con_tmax_PDI_Connection [ms]"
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
        'GroupBox37
        '
        Me.GroupBox37.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox37.Controls.Add(Me.ScP_Disconnected1)
        Me.GroupBox37.Controls.Add(Me.ScI_T5X1)
        Me.GroupBox37.Controls.Add(Me.Label66)
        Me.GroupBox37.Controls.Add(Me.Label67)
        Me.GroupBox37.Location = New System.Drawing.Point(6, 507)
        Me.GroupBox37.Name = "GroupBox37"
        Me.GroupBox37.Size = New System.Drawing.Size(268, 81)
        Me.GroupBox37.TabIndex = 39
        Me.GroupBox37.TabStop = False
        Me.GroupBox37.Text = "SCP (Primary/Secondary)"
        '
        'ScP_Disconnected1
        '
        Me.ScP_Disconnected1.Location = New System.Drawing.Point(12, 49)
        Me.ScP_Disconnected1.Name = "ScP_Disconnected1"
        Me.ScP_Disconnected1.Size = New System.Drawing.Size(50, 23)
        Me.ScP_Disconnected1.SySimTooltip = "SCP_Disconnected:PulseButton"
        Me.ScP_Disconnected1.TabIndex = 40
        Me.ScP_Disconnected1.Text = "T10"
        Me.ScP_Disconnected1.UseVisualStyleBackColor = True
        '
        'ScI_T5X1
        '
        Me.ScI_T5X1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.ScI_T5X1.Location = New System.Drawing.Point(12, 20)
        Me.ScI_T5X1.Name = "ScI_T5X1"
        Me.ScI_T5X1.Size = New System.Drawing.Size(50, 23)
        Me.ScI_T5X1.SySimTooltip = "SCI_T5X:PulseButton"
        Me.ScI_T5X1.TabIndex = 39
        Me.ScI_T5X1.Text = "T5"
        Me.ScI_T5X1.UseVisualStyleBackColor = False
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(61, 54)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(180, 13)
        Me.Label66.TabIndex = 38
        Me.Label66.Text = "T10in_SCP_Connection_Terminated"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(61, 25)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(175, 13)
        Me.Label67.TabIndex = 37
        Me.Label67.Text = "T5in_SCP_Connection_Established"
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.White
        Me.TabPage6.Controls.Add(Me.GroupBox4)
        Me.TabPage6.Controls.Add(Me.GroupBox5)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(615, 683)
        Me.TabPage6.TabIndex = 3
        Me.TabPage6.Text = "Input SMI"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.Con_MDM_Used1)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Location = New System.Drawing.Point(5, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(607, 215)
        Me.GroupBox4.TabIndex = 31
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Configuration (MDM for Subsystem - IO)"
        '
        'Con_MDM_Used1
        '
        Me.Con_MDM_Used1.Location = New System.Drawing.Point(7, 19)
        Me.Con_MDM_Used1.Maximum = 1
        Me.Con_MDM_Used1.Name = "Con_MDM_Used1"
        Me.Con_MDM_Used1.Size = New System.Drawing.Size(40, 45)
        Me.Con_MDM_Used1.SySimTooltip = "Con_MDM_Used:BoolSlider"
        Me.Con_MDM_Used1.TabIndex = 34
        Me.Con_MDM_Used1.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(59, 33)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(123, 13)
        Me.Label22.TabIndex = 33
        Me.Label22.Text = "D20in_Con_MDM_Used"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox5.Controls.Add(Me.SmI_T9X1)
        Me.GroupBox5.Controls.Add(Me.SmI_T8X1)
        Me.GroupBox5.Controls.Add(Me.SmI_T7X1)
        Me.GroupBox5.Controls.Add(Me.SmI_T6X1)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.Label32)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Location = New System.Drawing.Point(5, 226)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(607, 272)
        Me.GroupBox5.TabIndex = 30
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "SMI-IO (from Subsystem - MDM)"
        '
        'SmI_T9X1
        '
        Me.SmI_T9X1.Location = New System.Drawing.Point(7, 109)
        Me.SmI_T9X1.Name = "SmI_T9X1"
        Me.SmI_T9X1.Size = New System.Drawing.Size(50, 23)
        Me.SmI_T9X1.SySimTooltip = "SMI_T9X:PulseButton"
        Me.SmI_T9X1.TabIndex = 36
        Me.SmI_T9X1.Text = "SMI_4"
        Me.SmI_T9X1.UseVisualStyleBackColor = True
        '
        'SmI_T8X1
        '
        Me.SmI_T8X1.Location = New System.Drawing.Point(7, 79)
        Me.SmI_T8X1.Name = "SmI_T8X1"
        Me.SmI_T8X1.Size = New System.Drawing.Size(50, 23)
        Me.SmI_T8X1.SySimTooltip = "SMI_T8X:PulseButton"
        Me.SmI_T8X1.TabIndex = 35
        Me.SmI_T8X1.Text = "SMI_3"
        Me.SmI_T8X1.UseVisualStyleBackColor = True
        '
        'SmI_T7X1
        '
        Me.SmI_T7X1.Location = New System.Drawing.Point(7, 19)
        Me.SmI_T7X1.Name = "SmI_T7X1"
        Me.SmI_T7X1.Size = New System.Drawing.Size(50, 23)
        Me.SmI_T7X1.SySimTooltip = "SMI_T7X:PulseButton"
        Me.SmI_T7X1.TabIndex = 34
        Me.SmI_T7X1.Text = "SMI_1"
        Me.SmI_T7X1.UseVisualStyleBackColor = True
        '
        'SmI_T6X1
        '
        Me.SmI_T6X1.Location = New System.Drawing.Point(7, 49)
        Me.SmI_T6X1.Name = "SmI_T6X1"
        Me.SmI_T6X1.Size = New System.Drawing.Size(50, 23)
        Me.SmI_T6X1.SySimTooltip = "SMI_T6X:PulseButton"
        Me.SmI_T6X1.TabIndex = 33
        Me.SmI_T6X1.Text = "SMI_2"
        Me.SmI_T6X1.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(63, 115)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(118, 13)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "MDM_Triggered_Reset"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(63, 85)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(91, 13)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "Reboot_Required"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(63, 53)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(116, 13)
        Me.Label32.TabIndex = 28
        Me.Label32.Text = "Data_Update_Finished"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(63, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(166, 13)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "MDM_Commanded_Maintenance"
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.White
        Me.TabPage5.Controls.Add(Me.GroupBox10)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(615, 683)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = "Channel Management"
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox10.Controls.Add(Me.GroupBox13)
        Me.GroupBox10.Controls.Add(Me.GroupBox25)
        Me.GroupBox10.Controls.Add(Me.GroupBox6)
        Me.GroupBox10.Controls.Add(Me.GroupBox8)
        Me.GroupBox10.Controls.Add(Me.GroupBox7)
        Me.GroupBox10.Controls.Add(Me.GroupBox30)
        Me.GroupBox10.Location = New System.Drawing.Point(4, 6)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(606, 658)
        Me.GroupBox10.TabIndex = 22
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Adjacent IO System 1 - Command Outputs - Controll Inputs"
        '
        'GroupBox13
        '
        Me.GroupBox13.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox13.Controls.Add(Me.Label7)
        Me.GroupBox13.Controls.Add(Me.In_BL1_D24_1)
        Me.GroupBox13.Location = New System.Drawing.Point(6, 125)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(339, 112)
        Me.GroupBox13.TabIndex = 23
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Configuration of Optional Flashing"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(57, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Con_Flashing"
        '
        'In_BL1_D24_1
        '
        Me.In_BL1_D24_1.Location = New System.Drawing.Point(11, 20)
        Me.In_BL1_D24_1.Maximum = 1
        Me.In_BL1_D24_1.Name = "In_BL1_D24_1"
        Me.In_BL1_D24_1.Size = New System.Drawing.Size(40, 45)
        Me.In_BL1_D24_1.SySimTooltip = "In_BL1_D24_:BoolSlider"
        Me.In_BL1_D24_1.TabIndex = 10
        Me.In_BL1_D24_1.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'GroupBox25
        '
        Me.GroupBox25.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox25.Controls.Add(Me.Label3)
        Me.GroupBox25.Controls.Add(Me.Label12)
        Me.GroupBox25.Controls.Add(Me.Label31)
        Me.GroupBox25.Controls.Add(Me.In_BL8_D22)
        Me.GroupBox25.Controls.Add(Me.In_BL8_D12)
        Me.GroupBox25.Location = New System.Drawing.Point(306, 367)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(294, 101)
        Me.GroupBox25.TabIndex = 23
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Physical Inputs Channel N"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(174, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(114, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "<- Not exiting for single"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(101, 64)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(69, 13)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "State_VIC_N"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(101, 24)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(70, 13)
        Me.Label31.TabIndex = 18
        Me.Label31.Text = "State_RIC_N"
        '
        'In_BL8_D22
        '
        Me.In_BL8_D22.FormattingEnabled = True
        Me.In_BL8_D22.Items.AddRange(New Object() {"ON", "OFF", "DISTURBED"})
        Me.In_BL8_D22.Location = New System.Drawing.Point(7, 60)
        Me.In_BL8_D22.Name = "In_BL8_D22"
        Me.In_BL8_D22.Size = New System.Drawing.Size(91, 21)
        Me.In_BL8_D22.SySimTooltip = "In_BL8_D2:InputComboBox"
        Me.In_BL8_D22.TabIndex = 1
        Me.In_BL8_D22.Text = "OFF"
        '
        'In_BL8_D12
        '
        Me.In_BL8_D12.FormattingEnabled = True
        Me.In_BL8_D12.Items.AddRange(New Object() {"ON", "OFF", "DISTURBED"})
        Me.In_BL8_D12.Location = New System.Drawing.Point(7, 20)
        Me.In_BL8_D12.Name = "In_BL8_D12"
        Me.In_BL8_D12.Size = New System.Drawing.Size(91, 21)
        Me.In_BL8_D12.SySimTooltip = "In_BL8_D1:InputComboBox"
        Me.In_BL8_D12.TabIndex = 0
        Me.In_BL8_D12.Text = "ON"
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.In_BL1_T3001)
        Me.GroupBox6.Controls.Add(Me.Label19)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.In_BL1_DT300_21)
        Me.GroupBox6.Controls.Add(Me.In_BL1_DT300_11)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(594, 100)
        Me.GroupBox6.TabIndex = 14
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "SCI-IO - Subsystem EIL"
        '
        'In_BL1_T3001
        '
        Me.In_BL1_T3001.Location = New System.Drawing.Point(11, 19)
        Me.In_BL1_T3001.Name = "In_BL1_T3001"
        Me.In_BL1_T3001.Size = New System.Drawing.Size(109, 23)
        Me.In_BL1_T3001.SySimTooltip = "In_BL1_T300:PulseButton"
        Me.In_BL1_T3001.TabIndex = 9
        Me.In_BL1_T3001.Text = "Send Command"
        Me.In_BL1_T3001.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(120, 74)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(195, 13)
        Me.Label19.TabIndex = 8
        Me.Label19.Text = "Required_State_Of_Output_Channel_N"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(120, 49)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(193, 13)
        Me.Label18.TabIndex = 7
        Me.Label18.Text = "Required_State_Of_Output_Channel_1"
        '
        'In_BL1_DT300_21
        '
        Me.In_BL1_DT300_21.FormattingEnabled = True
        Me.In_BL1_DT300_21.Items.AddRange(New Object() {"Switched_Off", "Switched_On", "Flashing"})
        Me.In_BL1_DT300_21.Location = New System.Drawing.Point(11, 71)
        Me.In_BL1_DT300_21.Name = "In_BL1_DT300_21"
        Me.In_BL1_DT300_21.Size = New System.Drawing.Size(109, 21)
        Me.In_BL1_DT300_21.SySimTooltip = "In_BL1_DT300_2:InputComboBox"
        Me.In_BL1_DT300_21.TabIndex = 1
        Me.In_BL1_DT300_21.Text = "Switched_Off"
        '
        'In_BL1_DT300_11
        '
        Me.In_BL1_DT300_11.FormattingEnabled = True
        Me.In_BL1_DT300_11.Items.AddRange(New Object() {"Switched_Off", "Switched_On", "Flashing"})
        Me.In_BL1_DT300_11.Location = New System.Drawing.Point(11, 46)
        Me.In_BL1_DT300_11.Name = "In_BL1_DT300_11"
        Me.In_BL1_DT300_11.Size = New System.Drawing.Size(109, 21)
        Me.In_BL1_DT300_11.SySimTooltip = "In_BL1_DT300_1:InputComboBox"
        Me.In_BL1_DT300_11.TabIndex = 0
        Me.In_BL1_DT300_11.Text = "Switched_Off"
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox8.Controls.Add(Me.Label6)
        Me.GroupBox8.Controls.Add(Me.In_BL6__D121)
        Me.GroupBox8.Controls.Add(Me.In_BL6__D111)
        Me.GroupBox8.Controls.Add(Me.Label30)
        Me.GroupBox8.Controls.Add(Me.Label33)
        Me.GroupBox8.Location = New System.Drawing.Point(306, 243)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(294, 121)
        Me.GroupBox8.TabIndex = 13
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Detect Output Channel N"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(174, 74)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(114, 13)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "<- Not exiting for single"
        '
        'In_BL6__D121
        '
        Me.In_BL6__D121.Location = New System.Drawing.Point(11, 61)
        Me.In_BL6__D121.Maximum = 1
        Me.In_BL6__D121.Name = "In_BL6__D121"
        Me.In_BL6__D121.Size = New System.Drawing.Size(40, 45)
        Me.In_BL6__D121.SySimTooltip = "In_BL6__D12:BoolSlider"
        Me.In_BL6__D121.TabIndex = 13
        Me.In_BL6__D121.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'In_BL6__D111
        '
        Me.In_BL6__D111.Location = New System.Drawing.Point(11, 15)
        Me.In_BL6__D111.Maximum = 1
        Me.In_BL6__D111.Name = "In_BL6__D111"
        Me.In_BL6__D111.Size = New System.Drawing.Size(40, 45)
        Me.In_BL6__D111.SySimTooltip = "In_BL6__D11:BoolSlider"
        Me.In_BL6__D111.TabIndex = 12
        Me.In_BL6__D111.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(57, 74)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(106, 13)
        Me.Label30.TabIndex = 10
        Me.Label30.Text = "Disturbance_VOC_N"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(57, 30)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(107, 13)
        Me.Label33.TabIndex = 11
        Me.Label33.Text = "Disturbance_ROC_N"
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox7.Controls.Add(Me.Label5)
        Me.GroupBox7.Controls.Add(Me.In_BL5__D121)
        Me.GroupBox7.Controls.Add(Me.In_BL5__D111)
        Me.GroupBox7.Controls.Add(Me.Label29)
        Me.GroupBox7.Controls.Add(Me.Label28)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 243)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(294, 121)
        Me.GroupBox7.TabIndex = 12
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Detect Output Channel 1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(180, 74)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(114, 13)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "<- Not exiting for single"
        '
        'In_BL5__D121
        '
        Me.In_BL5__D121.Location = New System.Drawing.Point(11, 60)
        Me.In_BL5__D121.Maximum = 1
        Me.In_BL5__D121.Name = "In_BL5__D121"
        Me.In_BL5__D121.Size = New System.Drawing.Size(40, 45)
        Me.In_BL5__D121.SySimTooltip = "In_BL5__D12:BoolSlider"
        Me.In_BL5__D121.TabIndex = 11
        Me.In_BL5__D121.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'In_BL5__D111
        '
        Me.In_BL5__D111.Location = New System.Drawing.Point(11, 15)
        Me.In_BL5__D111.Maximum = 1
        Me.In_BL5__D111.Name = "In_BL5__D111"
        Me.In_BL5__D111.Size = New System.Drawing.Size(40, 45)
        Me.In_BL5__D111.SySimTooltip = "In_BL5__D11:BoolSlider"
        Me.In_BL5__D111.TabIndex = 10
        Me.In_BL5__D111.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(57, 74)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(104, 13)
        Me.Label29.TabIndex = 9
        Me.Label29.Text = "Disturbance_VOC_1"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(57, 30)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(105, 13)
        Me.Label28.TabIndex = 8
        Me.Label28.Text = "Disturbance_ROC_1"
        '
        'GroupBox30
        '
        Me.GroupBox30.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox30.Controls.Add(Me.Label2)
        Me.GroupBox30.Controls.Add(Me.Label74)
        Me.GroupBox30.Controls.Add(Me.Label75)
        Me.GroupBox30.Controls.Add(Me.Out_BL7_D22)
        Me.GroupBox30.Controls.Add(Me.Out_BL7_D12)
        Me.GroupBox30.Location = New System.Drawing.Point(6, 367)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(294, 101)
        Me.GroupBox30.TabIndex = 22
        Me.GroupBox30.TabStop = False
        Me.GroupBox30.Text = "Physical Input Channel 1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(174, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 13)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "<- Not exiting for single"
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(100, 64)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(67, 13)
        Me.Label74.TabIndex = 15
        Me.Label74.Text = "State_VIC_1"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(101, 24)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(68, 13)
        Me.Label75.TabIndex = 17
        Me.Label75.Text = "State_RIC_1"
        '
        'Out_BL7_D22
        '
        Me.Out_BL7_D22.FormattingEnabled = True
        Me.Out_BL7_D22.Items.AddRange(New Object() {"ON", "OFF", "DISTURBED"})
        Me.Out_BL7_D22.Location = New System.Drawing.Point(6, 60)
        Me.Out_BL7_D22.Name = "Out_BL7_D22"
        Me.Out_BL7_D22.Size = New System.Drawing.Size(91, 21)
        Me.Out_BL7_D22.SySimTooltip = "Out_BL7_D2:InputComboBox"
        Me.Out_BL7_D22.TabIndex = 4
        Me.Out_BL7_D22.Text = "DISTURBED"
        '
        'Out_BL7_D12
        '
        Me.Out_BL7_D12.FormattingEnabled = True
        Me.Out_BL7_D12.Items.AddRange(New Object() {"ON", "OFF", "DISTURBED"})
        Me.Out_BL7_D12.Location = New System.Drawing.Point(6, 20)
        Me.Out_BL7_D12.Name = "Out_BL7_D12"
        Me.Out_BL7_D12.Size = New System.Drawing.Size(92, 21)
        Me.Out_BL7_D12.SySimTooltip = "Out_BL7_D1:InputComboBox"
        Me.Out_BL7_D12.TabIndex = 3
        Me.Out_BL7_D12.Text = "ON"
        '
        'SySimControlBar_SIMULATOR_IO1
        '
        Me.SySimControlBar_SIMULATOR_IO1.BackColor = System.Drawing.SystemColors.ControlText
        Me.SySimControlBar_SIMULATOR_IO1.Location = New System.Drawing.Point(186, 723)
        Me.SySimControlBar_SIMULATOR_IO1.Name = "SySimControlBar_SIMULATOR_IO1"
        Me.SySimControlBar_SIMULATOR_IO1.Size = New System.Drawing.Size(295, 42)
        Me.SySimControlBar_SIMULATOR_IO1.TabIndex = 1
        '
        'SubS_IO_SRForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.BackColor = System.Drawing.SystemColors.ControlText
        Me.ClientSize = New System.Drawing.Size(1309, 787)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.SySimControlBar_SIMULATOR_IO1)
        Me.Name = "SubS_IO_SRForm"
        Me.Text = "SIMULATOR_IO by PTC Integrity Modeler SySim"
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox32.ResumeLayout(False)
        Me.GroupBox32.PerformLayout()
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.EsT_T12X1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox42.ResumeLayout(False)
        Me.GroupBox42.PerformLayout()
        CType(Me.S_SCI_T61, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.S_SCI_T121, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox43.ResumeLayout(False)
        Me.GroupBox43.PerformLayout()
        Me.GroupBox44.ResumeLayout(False)
        Me.GroupBox44.PerformLayout()
        CType(Me.S_SCI_T46_New1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox46.ResumeLayout(False)
        Me.GroupBox46.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        CType(Me.In_BL3_D61, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        CType(Me.In_BL6_D31, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        CType(Me.In_BL5_D31, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.Checksum_Used1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox31.ResumeLayout(False)
        Me.GroupBox31.PerformLayout()
        Me.GroupBox33.ResumeLayout(False)
        Me.GroupBox34.ResumeLayout(False)
        Me.GroupBox34.PerformLayout()
        Me.GroupBox35.ResumeLayout(False)
        Me.GroupBox35.PerformLayout()
        Me.GroupBox36.ResumeLayout(False)
        Me.GroupBox36.PerformLayout()
        CType(Me.S_SCI_D39_New1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox37.ResumeLayout(False)
        Me.GroupBox37.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.Con_MDM_Used1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        CType(Me.In_BL1_D24_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.In_BL6__D121, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.In_BL6__D111, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.In_BL5__D121, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.In_BL5__D111, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox30.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
