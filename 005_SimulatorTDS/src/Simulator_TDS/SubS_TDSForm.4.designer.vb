Namespace Simulator_TDS
Partial Class SubS_TDSForm
    Inherits PredefinedControls.OFormBase

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.D561 = New Simulator_TDS.SubS_TDSPackage.D56()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.D581 = New Simulator_TDS.SubS_TDSPackage.D58()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.D551 = New Simulator_TDS.SubS_TDSPackage.D55()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.D211 = New Simulator_TDS.SubS_TDSPackage.D21()
        Me.D201 = New Simulator_TDS.SubS_TDSPackage.D20()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.D221 = New Simulator_TDS.SubS_TDSPackage.D22()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.D251 = New Simulator_TDS.SubS_TDSPackage.D25()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.D241 = New Simulator_TDS.SubS_TDSPackage.D24()
        Me.D231 = New Simulator_TDS.SubS_TDSPackage.D23()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.D311 = New Simulator_TDS.SubS_TDSPackage.D31()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.D301 = New Simulator_TDS.SubS_TDSPackage.D30()
        Me.D291 = New Simulator_TDS.SubS_TDSPackage.D29()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.D281 = New Simulator_TDS.SubS_TDSPackage.D28()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.D261 = New Simulator_TDS.SubS_TDSPackage.D26()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.T331 = New Simulator_TDS.SubS_TDSPackage.T33()
        Me.D32_AC1 = New Simulator_TDS.SubS_TDSPackage.D32_AC()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.T40 = New Simulator_TDS.SubS_TDSPackage.T40()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.T431 = New Simulator_TDS.SubS_TDSPackage.T43()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.T881 = New Simulator_TDS.SubS_TDSPackage.T88()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.T391 = New Simulator_TDS.SubS_TDSPackage.T39()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.T381 = New Simulator_TDS.SubS_TDSPackage.T38()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.T371 = New Simulator_TDS.SubS_TDSPackage.T37()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.D35_Mode1 = New Simulator_TDS.SubS_TDSPackage.D35_Mode()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.T411 = New Simulator_TDS.SubS_TDSPackage.T41()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.T351 = New Simulator_TDS.SubS_TDSPackage.T35()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.T341 = New Simulator_TDS.SubS_TDSPackage.T34()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.T741 = New Simulator_TDS.SubS_TDSPackage.t74()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.T731 = New Simulator_TDS.SubS_TDSPackage.t73()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.T721 = New Simulator_TDS.SubS_TDSPackage.t72()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.T701 = New Simulator_TDS.SubS_TDSPackage.t70()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.D711 = New Simulator_TDS.SubS_TDSPackage.d71()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.D491 = New Simulator_TDS.SubS_TDSPackage.D49()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.D32_TC1 = New Simulator_TDS.SubS_TDSPackage.D32_TC()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.D481 = New Simulator_TDS.SubS_TDSPackage.D48()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.D631 = New Simulator_TDS.SubS_TDSPackage.D63()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.T621 = New Simulator_TDS.SubS_TDSPackage.T62()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.T611 = New Simulator_TDS.SubS_TDSPackage.T61()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.T601 = New Simulator_TDS.SubS_TDSPackage.T60()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.T591 = New Simulator_TDS.SubS_TDSPackage.T59()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.Gen_Triggered_Reset1 = New Simulator_TDS.SubS_TDSPackage.Gen_Triggered_Reset()
        Me.Gen_Reboot_Required1 = New Simulator_TDS.SubS_TDSPackage.Gen_Reboot_Required()
        Me.Gen_Finish_Data1 = New Simulator_TDS.SubS_TDSPackage.Gen_Finish_Data()
        Me.Gen_Maintenance1 = New Simulator_TDS.SubS_TDSPackage.Gen_Maintenance()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.GroupBox26 = New System.Windows.Forms.GroupBox()
        Me.Gen_D201 = New Simulator_TDS.SubS_TDSPackage.Gen_D20()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.GroupBox27 = New System.Windows.Forms.GroupBox()
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.Gen_T491 = New Simulator_TDS.SubS_TDSPackage.Gen_T49()
        Me.Gen_T481 = New Simulator_TDS.SubS_TDSPackage.Gen_T48()
        Me.Gen_T451 = New Simulator_TDS.SubS_TDSPackage.Gen_T45()
        Me.Gen_T441 = New Simulator_TDS.SubS_TDSPackage.Gen_T44()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.GroupBox29 = New System.Windows.Forms.GroupBox()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.GroupBox30 = New System.Windows.Forms.GroupBox()
        Me.Gen_T471 = New Simulator_TDS.SubS_TDSPackage.Gen_T47()
        Me.Gen_D391 = New Simulator_TDS.SubS_TDSPackage.Gen_D39()
        Me.Gen_D21 = New Simulator_TDS.SubS_TDSPackage.Gen_D2()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.GroupBox31 = New System.Windows.Forms.GroupBox()
        Me.GroupBox32 = New System.Windows.Forms.GroupBox()
        Me.Gen_T5N1 = New Simulator_TDS.SubS_TDSPackage.Gen_T5N()
        Me.Gen_D211 = New Simulator_TDS.SubS_TDSPackage.Gen_D21()
        Me.Gen_T71 = New Simulator_TDS.SubS_TDSPackage.Gen_T7()
        Me.Gen_T41 = New Simulator_TDS.SubS_TDSPackage.Gen_T4()
        Me.Gen_T31 = New Simulator_TDS.SubS_TDSPackage.Gen_T3()
        Me.Gen_T21 = New Simulator_TDS.SubS_TDSPackage.Gen_T2()
        Me.Gen_T11 = New Simulator_TDS.SubS_TDSPackage.Gen_T1()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.GroupBox33 = New System.Windows.Forms.GroupBox()
        Me.Gen_T22_N1 = New Simulator_TDS.SubS_TDSPackage.Gen_T22_N()
        Me.Gen_T21N1 = New Simulator_TDS.SubS_TDSPackage.Gen_T21N()
        Me.Gen_T20N1 = New Simulator_TDS.SubS_TDSPackage.Gen_T20N()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.GroupBox34 = New System.Windows.Forms.GroupBox()
        Me.Gen_D4N1 = New Simulator_TDS.SubS_TDSPackage.Gen_D4N()
        Me.Gen_D3N1 = New Simulator_TDS.SubS_TDSPackage.Gen_D3N()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.GroupBox35 = New System.Windows.Forms.GroupBox()
        Me.GroupBox36 = New System.Windows.Forms.GroupBox()
        Me.Gen_T101 = New Simulator_TDS.SubS_TDSPackage.Gen_T10()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.TDP = New System.Windows.Forms.TabControl()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Fillinglevel1 = New Simulator_TDS.SubS_TDSPackage.Fillinglevel()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.T361 = New Simulator_TDS.SubS_TDSPackage.T36()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.D361 = New Simulator_TDS.SubS_TDSPackage.D36()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.T661 = New Simulator_TDS.SubS_TDSPackage.t66()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.D691 = New Simulator_TDS.SubS_TDSPackage.d69()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.D681 = New Simulator_TDS.SubS_TDSPackage.d68()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.D671 = New Simulator_TDS.SubS_TDSPackage.d67()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.D661 = New Simulator_TDS.SubS_TDSPackage.d66()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.T841 = New Simulator_TDS.SubS_TDSPackage.t84()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.T831 = New Simulator_TDS.SubS_TDSPackage.t83()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.T821 = New Simulator_TDS.SubS_TDSPackage.t82()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.D841 = New Simulator_TDS.SubS_TDSPackage.d84()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.D831 = New Simulator_TDS.SubS_TDSPackage.d83()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.D821 = New Simulator_TDS.SubS_TDSPackage.d82()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.T751 = New Simulator_TDS.SubS_TDSPackage.t75()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.D791 = New Simulator_TDS.SubS_TDSPackage.d79()
        Me.D801 = New Simulator_TDS.SubS_TDSPackage.d80()
        Me.D751 = New Simulator_TDS.SubS_TDSPackage.d75()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.D761 = New Simulator_TDS.SubS_TDSPackage.d76()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.D771 = New Simulator_TDS.SubS_TDSPackage.d77()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.T641 = New Simulator_TDS.SubS_TDSPackage.t64()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.D651 = New Simulator_TDS.SubS_TDSPackage.d65()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.D641 = New Simulator_TDS.SubS_TDSPackage.d64()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.GroupBox37 = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Gen_D60N1 = New Simulator_TDS.SubS_TDSPackage.Gen_D60N()
        Me.Gen_D50N1 = New Simulator_TDS.SubS_TDSPackage.Gen_D50N()
        Me.GroupBox38 = New System.Windows.Forms.GroupBox()
        Me.Gen_d521 = New Simulator_TDS.SubS_TDSPackage.Gen_d52()
        Me.Gen_d511 = New Simulator_TDS.SubS_TDSPackage.Gen_d51()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.GroupBox39 = New System.Windows.Forms.GroupBox()
        Me.Gen_T12N1 = New Simulator_TDS.SubS_TDSPackage.Gen_T12N()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.GroupBox40 = New System.Windows.Forms.GroupBox()
        Me.Gen_d501 = New Simulator_TDS.SubS_TDSPackage.Gen_d50()
        Me.GroupBox41 = New System.Windows.Forms.GroupBox()
        Me.Gen_D601 = New Simulator_TDS.SubS_TDSPackage.Gen_D60()
        Me.Gen_T461 = New Simulator_TDS.SubS_TDSPackage.Gen_T46()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.GroupBox42 = New System.Windows.Forms.GroupBox()
        Me.Gen_T12N2 = New Simulator_TDS.SubS_TDSPackage.Gen_T12()
        Me.Gen_T61 = New Simulator_TDS.SubS_TDSPackage.Gen_T6()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.SySimControlBar_SubS_TDS1 = New Simulator_TDS.SubS_TDSPackage.SySimControlBar_SubS_TDS()
        Me.GroupBox43 = New System.Windows.Forms.GroupBox()
        Me.D50n1 = New Simulator_TDS.SubS_TDSPackage.D50n()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Gen_D31 = New Simulator_TDS.SubS_TDSPackage.Gen_D3()
        Me.Gen_D41 = New Simulator_TDS.SubS_TDSPackage.Gen_D4()
        Me.Gen_T201 = New Simulator_TDS.SubS_TDSPackage.Gen_T20()
        Me.Gen_T211 = New Simulator_TDS.SubS_TDSPackage.Gen_T21()
        Me.Gen_T221 = New Simulator_TDS.SubS_TDSPackage.Gen_T22()
        Me.Gen_T51 = New Simulator_TDS.SubS_TDSPackage.Gen_T5()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.D561, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.D211, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D201, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D221, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D251, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D241, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D231, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.D261, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.D32_AC1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        CType(Me.D491, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D32_TC1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox12.SuspendLayout()
        CType(Me.D481, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        CType(Me.D631, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox14.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        CType(Me.Gen_D201, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage9.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        Me.GroupBox30.SuspendLayout()
        CType(Me.Gen_D391, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox31.SuspendLayout()
        Me.GroupBox32.SuspendLayout()
        Me.GroupBox33.SuspendLayout()
        Me.GroupBox34.SuspendLayout()
        Me.GroupBox36.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.TDP.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        CType(Me.T361, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        CType(Me.T661, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D661, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox18.SuspendLayout()
        CType(Me.T841, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T831, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T821, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox19.SuspendLayout()
        CType(Me.T751, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.D761, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        CType(Me.T641, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage10.SuspendLayout()
        Me.GroupBox37.SuspendLayout()
        Me.GroupBox38.SuspendLayout()
        Me.GroupBox39.SuspendLayout()
        CType(Me.Gen_T12N1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox40.SuspendLayout()
        Me.GroupBox41.SuspendLayout()
        CType(Me.Gen_T461, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox42.SuspendLayout()
        CType(Me.Gen_T12N2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Gen_T61, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage8.SuspendLayout()
        Me.GroupBox43.SuspendLayout()
        CType(Me.D50n1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox1.Controls.Add(Me.TabControl1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(633, 718)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Input Controls"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Location = New System.Drawing.Point(6, 19)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(620, 691)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox43)
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(612, 665)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Configuration"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Controls.Add(Me.D561)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.D581)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.D551)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 415)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(600, 119)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "TDP"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(248, 32)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(179, 13)
        Me.Label16.TabIndex = 27
        Me.Label16.Text = "D56in_Con_TDP_Without_Direction"
        '
        'D561
        '
        Me.D561.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.D561.Location = New System.Drawing.Point(202, 16)
        Me.D561.Maximum = 1
        Me.D561.Name = "D561"
        Me.D561.Size = New System.Drawing.Size(40, 45)
        Me.D561.SySimTooltip = "D56:BoolSlider"
        Me.D561.TabIndex = 26
        Me.D561.TickStyle = System.Windows.Forms.TickStyle.Both
        Me.D561.Value = 1
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 68)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(177, 13)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "D58_Con_t_TDP_Undefined_Delay"
        '
        'D581
        '
        Me.D581.Location = New System.Drawing.Point(10, 84)
        Me.D581.Name = "D581"
        Me.D581.Size = New System.Drawing.Size(145, 20)
        Me.D581.SySimTooltip = "D58:InputIntegerBox"
        Me.D581.TabIndex = 25
        Me.D581.Text = "3000"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(130, 13)
        Me.Label14.TabIndex = 24
        Me.Label14.Text = "D55in_Con_t_TDP_Delay"
        '
        'D551
        '
        Me.D551.Location = New System.Drawing.Point(10, 32)
        Me.D551.Name = "D551"
        Me.D551.Size = New System.Drawing.Size(145, 20)
        Me.D551.SySimTooltip = "D55:InputIntegerBox"
        Me.D551.TabIndex = 0
        Me.D551.Text = "5000"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(600, 324)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Configuration for TVPS 1 (Axle Counter)"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.D211)
        Me.GroupBox4.Controls.Add(Me.D201)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.D221)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.D251)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.D241)
        Me.GroupBox4.Controls.Add(Me.D231)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Location = New System.Drawing.Point(220, 19)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(364, 169)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Permitted Commands"
        '
        'D211
        '
        Me.D211.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.D211.Location = New System.Drawing.Point(6, 64)
        Me.D211.Maximum = 1
        Me.D211.Name = "D211"
        Me.D211.Size = New System.Drawing.Size(40, 45)
        Me.D211.SySimTooltip = "D21:BoolSlider"
        Me.D211.TabIndex = 16
        Me.D211.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'D201
        '
        Me.D201.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.D201.Location = New System.Drawing.Point(6, 14)
        Me.D201.Maximum = 1
        Me.D201.Name = "D201"
        Me.D201.Size = New System.Drawing.Size(40, 45)
        Me.D201.SySimTooltip = "D20:BoolSlider"
        Me.D201.TabIndex = 4
        Me.D201.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(52, 30)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(117, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "D20in_Con_Use_FC_C"
        '
        'D221
        '
        Me.D221.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.D221.Location = New System.Drawing.Point(175, 14)
        Me.D221.Maximum = 1
        Me.D221.Name = "D221"
        Me.D221.Size = New System.Drawing.Size(40, 45)
        Me.D221.SySimTooltip = "D22:BoolSlider"
        Me.D221.TabIndex = 6
        Me.D221.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(220, 131)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(111, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "D25in_Con_Use_UFL"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(52, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(118, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "D21in_Con_Use_FC_U"
        '
        'D251
        '
        Me.D251.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.D251.Location = New System.Drawing.Point(175, 116)
        Me.D251.Maximum = 1
        Me.D251.Name = "D251"
        Me.D251.Size = New System.Drawing.Size(40, 45)
        Me.D251.SySimTooltip = "D25:BoolSlider"
        Me.D251.TabIndex = 14
        Me.D251.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(51, 132)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "D24in_Con_Use_DRFC"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(221, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(117, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "D22in_Con_Use_FC_P"
        '
        'D241
        '
        Me.D241.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.D241.Location = New System.Drawing.Point(6, 116)
        Me.D241.Maximum = 1
        Me.D241.Name = "D241"
        Me.D241.Size = New System.Drawing.Size(40, 45)
        Me.D241.SySimTooltip = "D24:BoolSlider"
        Me.D241.TabIndex = 12
        Me.D241.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'D231
        '
        Me.D231.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.D231.Location = New System.Drawing.Point(175, 65)
        Me.D231.Maximum = 1
        Me.D231.Name = "D231"
        Me.D231.Size = New System.Drawing.Size(40, 45)
        Me.D231.SySimTooltip = "D23:BoolSlider"
        Me.D231.TabIndex = 10
        Me.D231.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(221, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(130, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "D23in_Con_Use_FC_P_A"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.D311)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.D301)
        Me.GroupBox5.Controls.Add(Me.D291)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.D281)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 194)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(578, 116)
        Me.GroupBox5.TabIndex = 19
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Timer"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(275, 67)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(184, 13)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "D31in_Con_t_Min_FC_P_or_FC_P_A"
        '
        'D311
        '
        Me.D311.Location = New System.Drawing.Point(276, 83)
        Me.D311.Name = "D311"
        Me.D311.Size = New System.Drawing.Size(140, 20)
        Me.D311.SySimTooltip = "D31:InputIntegerBox"
        Me.D311.TabIndex = 22
        Me.D311.Text = "5000"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(275, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(187, 13)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "D30in_Con_t_Max_FC_P_or_FC_P_A"
        '
        'D301
        '
        Me.D301.Location = New System.Drawing.Point(276, 32)
        Me.D301.Name = "D301"
        Me.D301.Size = New System.Drawing.Size(140, 20)
        Me.D301.SySimTooltip = "D30:InputIntegerBox"
        Me.D301.TabIndex = 20
        Me.D301.Text = "30000"
        '
        'D291
        '
        Me.D291.Location = New System.Drawing.Point(7, 83)
        Me.D291.Name = "D291"
        Me.D291.Size = New System.Drawing.Size(140, 20)
        Me.D291.SySimTooltip = "D29:InputIntegerBox"
        Me.D291.TabIndex = 19
        Me.D291.Text = "3000"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 67)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(149, 13)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "D29in_Con_t_Inhibition_Timer"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(250, 13)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "D28in_Con_t_Delay_Of_Notification_Of_Availability"
        '
        'D281
        '
        Me.D281.Location = New System.Drawing.Point(7, 32)
        Me.D281.Name = "D281"
        Me.D281.Size = New System.Drawing.Size(140, 20)
        Me.D281.SySimTooltip = "D28:InputIntegerBox"
        Me.D281.TabIndex = 16
        Me.D281.Text = "2000"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.D261)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(210, 169)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Variants"
        '
        'D261
        '
        Me.D261.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.D261.Location = New System.Drawing.Point(9, 14)
        Me.D261.Maximum = 1
        Me.D261.Name = "D261"
        Me.D261.Size = New System.Drawing.Size(40, 45)
        Me.D261.SySimTooltip = "D26:BoolSlider"
        Me.D261.TabIndex = 4
        Me.D261.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(51, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(154, 39)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "D26in_Con_Variant_A_is_used" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "True = V" &
    "ariant A" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "False = Variant B"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox11)
        Me.TabPage2.Controls.Add(Me.GroupBox9)
        Me.TabPage2.Controls.Add(Me.GroupBox8)
        Me.TabPage2.Controls.Add(Me.GroupBox7)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(612, 665)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TVPS 1 (AC)"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label64)
        Me.GroupBox11.Controls.Add(Me.T331)
        Me.GroupBox11.Controls.Add(Me.D32_AC1)
        Me.GroupBox11.Controls.Add(Me.Label35)
        Me.GroupBox11.Controls.Add(Me.T40)
        Me.GroupBox11.Controls.Add(Me.Label34)
        Me.GroupBox11.Location = New System.Drawing.Point(3, 321)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(597, 119)
        Me.GroupBox11.TabIndex = 3
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Internal"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(65, 67)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(67, 13)
        Me.Label64.TabIndex = 34
        Me.Label64.Text = "T33in_FC_U"
        '
        'T331
        '
        Me.T331.Location = New System.Drawing.Point(9, 62)
        Me.T331.Name = "T331"
        Me.T331.Size = New System.Drawing.Size(50, 23)
        Me.T331.SySimTooltip = "T33:PulseButton"
        Me.T331.TabIndex = 33
        Me.T331.Text = "T33"
        Me.T331.UseVisualStyleBackColor = True
        '
        'D32_AC1
        '
        Me.D32_AC1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.D32_AC1.Location = New System.Drawing.Point(218, 12)
        Me.D32_AC1.Maximum = 1
        Me.D32_AC1.Name = "D32_AC1"
        Me.D32_AC1.Size = New System.Drawing.Size(40, 45)
        Me.D32_AC1.SySimTooltip = "D32_AC:BoolSlider"
        Me.D32_AC1.TabIndex = 4
        Me.D32_AC1.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(65, 24)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(145, 13)
        Me.Label35.TabIndex = 32
        Me.Label35.Text = "T40in_Sweeping_Successful"
        '
        'T40
        '
        Me.T40.Location = New System.Drawing.Point(9, 19)
        Me.T40.Name = "T40"
        Me.T40.Size = New System.Drawing.Size(50, 23)
        Me.T40.SySimTooltip = "T40:PulseButton"
        Me.T40.TabIndex = 31
        Me.T40.Text = "T40"
        Me.T40.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(264, 24)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(143, 13)
        Me.Label34.TabIndex = 29
        Me.Label34.Text = "D32in_Critical_Failure_TVPS"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.GroupBox10)
        Me.GroupBox9.Controls.Add(Me.Label29)
        Me.GroupBox9.Controls.Add(Me.T391)
        Me.GroupBox9.Controls.Add(Me.Label28)
        Me.GroupBox9.Controls.Add(Me.T381)
        Me.GroupBox9.Controls.Add(Me.Label27)
        Me.GroupBox9.Controls.Add(Me.T371)
        Me.GroupBox9.Location = New System.Drawing.Point(3, 198)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(603, 117)
        Me.GroupBox9.TabIndex = 2
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Wheel"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label33)
        Me.GroupBox10.Controls.Add(Me.T431)
        Me.GroupBox10.Controls.Add(Me.Label31)
        Me.GroupBox10.Controls.Add(Me.T881)
        Me.GroupBox10.Controls.Add(Me.Label30)
        Me.GroupBox10.Location = New System.Drawing.Point(6, 59)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(591, 51)
        Me.GroupBox10.TabIndex = 21
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "FC-P and FC-P-A"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(315, 21)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(193, 13)
        Me.Label33.TabIndex = 28
        Me.Label33.Text = "T43in_Outgoing_Not_Permitted_Wheel"
        '
        'T431
        '
        Me.T431.Location = New System.Drawing.Point(260, 16)
        Me.T431.Name = "T431"
        Me.T431.Size = New System.Drawing.Size(50, 23)
        Me.T431.SySimTooltip = "T43:PulseButton"
        Me.T431.TabIndex = 27
        Me.T431.Text = "T43"
        Me.T431.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(60, 21)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(193, 13)
        Me.Label31.TabIndex = 24
        Me.Label31.Text = "T88in_Incoming_Not_Permitted_Wheel"
        '
        'T881
        '
        Me.T881.Location = New System.Drawing.Point(4, 16)
        Me.T881.Name = "T881"
        Me.T881.Size = New System.Drawing.Size(50, 23)
        Me.T881.SySimTooltip = "T88:PulseButton"
        Me.T881.TabIndex = 23
        Me.T881.Text = "T88"
        Me.T881.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(59, 24)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(0, 13)
        Me.Label30.TabIndex = 22
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(438, 24)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(129, 13)
        Me.Label29.TabIndex = 20
        Me.Label29.Text = "T39in_Undefined_Pattern"
        '
        'T391
        '
        Me.T391.Location = New System.Drawing.Point(382, 19)
        Me.T391.Name = "T391"
        Me.T391.Size = New System.Drawing.Size(50, 23)
        Me.T391.SySimTooltip = "T39:PulseButton"
        Me.T391.TabIndex = 19
        Me.T391.Text = "T39"
        Me.T391.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(256, 24)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(120, 26)
        Me.Label28.TabIndex = 18
        Me.Label28.Text = "T38in_Outgoing_Wheel" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(perm" &
    "itted)"
        '
        'T381
        '
        Me.T381.Location = New System.Drawing.Point(205, 19)
        Me.T381.Name = "T381"
        Me.T381.Size = New System.Drawing.Size(50, 23)
        Me.T381.SySimTooltip = "T38:PulseButton"
        Me.T381.TabIndex = 17
        Me.T381.Text = "T38"
        Me.T381.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(60, 24)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(120, 26)
        Me.Label27.TabIndex = 16
        Me.Label27.Text = "T37in_Incoming_Wheel" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(permit" &
    "ted)"
        '
        'T371
        '
        Me.T371.Location = New System.Drawing.Point(9, 19)
        Me.T371.Name = "T371"
        Me.T371.Size = New System.Drawing.Size(50, 23)
        Me.T371.SySimTooltip = "T37:PulseButton"
        Me.T371.TabIndex = 0
        Me.T371.Text = "T37"
        Me.T371.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.D35_Mode1)
        Me.GroupBox8.Controls.Add(Me.Label26)
        Me.GroupBox8.Controls.Add(Me.T411)
        Me.GroupBox8.Controls.Add(Me.Label25)
        Me.GroupBox8.Controls.Add(Me.T351)
        Me.GroupBox8.Controls.Add(Me.Label24)
        Me.GroupBox8.Controls.Add(Me.Label23)
        Me.GroupBox8.Controls.Add(Me.T341)
        Me.GroupBox8.Location = New System.Drawing.Point(6, 101)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(600, 91)
        Me.GroupBox8.TabIndex = 1
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Maintainer"
        '
        'D35_Mode1
        '
        Me.D35_Mode1.FormattingEnabled = True
        Me.D35_Mode1.Items.AddRange(New Object() {"FC-C", "FC-U"})
        Me.D35_Mode1.Location = New System.Drawing.Point(6, 32)
        Me.D35_Mode1.Name = "D35_Mode1"
        Me.D35_Mode1.Size = New System.Drawing.Size(171, 21)
        Me.D35_Mode1.SySimTooltip = "D35_Mode:InputComboBox"
        Me.D35_Mode1.TabIndex = 4
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(259, 64)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(174, 13)
        Me.Label26.TabIndex = 15
        Me.Label26.Text = "T41in_Visual_Sweeping_Confirmed"
        '
        'T411
        '
        Me.T411.Location = New System.Drawing.Point(202, 59)
        Me.T411.Name = "T411"
        Me.T411.Size = New System.Drawing.Size(50, 23)
        Me.T411.SySimTooltip = "T41:PulseButton"
        Me.T411.TabIndex = 14
        Me.T411.Text = "T41"
        Me.T411.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(259, 35)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(53, 13)
        Me.Label25.TabIndex = 11
        Me.Label25.Text = "T35in_FC"
        '
        'T351
        '
        Me.T351.Location = New System.Drawing.Point(202, 30)
        Me.T351.Name = "T351"
        Me.T351.Size = New System.Drawing.Size(50, 23)
        Me.T351.SySimTooltip = "T35:PulseButton"
        Me.T351.TabIndex = 13
        Me.T351.Text = "T35"
        Me.T351.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 16)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(104, 13)
        Me.Label24.TabIndex = 11
        Me.Label24.Text = "D35in_Mode_Of_FC"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(62, 64)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(69, 13)
        Me.Label23.TabIndex = 11
        Me.Label23.Text = "T34in_DRFC"
        '
        'T341
        '
        Me.T341.Location = New System.Drawing.Point(6, 59)
        Me.T341.Name = "T341"
        Me.T341.Size = New System.Drawing.Size(50, 23)
        Me.T341.SySimTooltip = "T34:PulseButton"
        Me.T341.TabIndex = 0
        Me.T341.Text = "T34"
        Me.T341.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label22)
        Me.GroupBox7.Controls.Add(Me.T741)
        Me.GroupBox7.Controls.Add(Me.Label21)
        Me.GroupBox7.Controls.Add(Me.T731)
        Me.GroupBox7.Controls.Add(Me.Label20)
        Me.GroupBox7.Controls.Add(Me.T721)
        Me.GroupBox7.Controls.Add(Me.Label19)
        Me.GroupBox7.Controls.Add(Me.T701)
        Me.GroupBox7.Controls.Add(Me.Label18)
        Me.GroupBox7.Controls.Add(Me.D711)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(600, 89)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Subsystem - Electronic Interlocking"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(435, 64)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(65, 13)
        Me.Label22.TabIndex = 10
        Me.Label22.Text = "t74in_DRFC"
        '
        'T741
        '
        Me.T741.Location = New System.Drawing.Point(379, 59)
        Me.T741.Name = "T741"
        Me.T741.Size = New System.Drawing.Size(50, 23)
        Me.T741.SySimTooltip = "t74:PulseButton"
        Me.T741.TabIndex = 9
        Me.T741.Text = "T74"
        Me.T741.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(259, 64)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(69, 13)
        Me.Label21.TabIndex = 8
        Me.Label21.Text = "t73in_Cancel"
        '
        'T731
        '
        Me.T731.Location = New System.Drawing.Point(203, 59)
        Me.T731.Name = "T731"
        Me.T731.Size = New System.Drawing.Size(50, 23)
        Me.T731.SySimTooltip = "t73:PulseButton"
        Me.T731.TabIndex = 7
        Me.T731.Text = "T73"
        Me.T731.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(62, 64)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(135, 13)
        Me.Label20.TabIndex = 6
        Me.Label20.Text = "t72in_Update_Filling_Level"
        '
        'T721
        '
        Me.T721.Location = New System.Drawing.Point(6, 59)
        Me.T721.Name = "T721"
        Me.T721.Size = New System.Drawing.Size(50, 23)
        Me.T721.SySimTooltip = "t72:PulseButton"
        Me.T721.TabIndex = 5
        Me.T721.Text = "T72"
        Me.T721.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(258, 37)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(49, 13)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "t70in_FC"
        '
        'T701
        '
        Me.T701.Location = New System.Drawing.Point(202, 32)
        Me.T701.Name = "T701"
        Me.T701.Size = New System.Drawing.Size(50, 23)
        Me.T701.SySimTooltip = "t70:PulseButton"
        Me.T701.TabIndex = 3
        Me.T701.Text = "T70"
        Me.T701.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(102, 13)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "d70in_Mode_Of_FC"
        '
        'D711
        '
        Me.D711.AutoCompleteCustomSource.AddRange(New String() {"FC-C", "FC-U", "FC-P", "FC-P-A", "Acknowledgement after FC-P-A command"})
        Me.D711.FormattingEnabled = True
        Me.D711.Items.AddRange(New Object() {"FC-C", "FC-U", "FC-P", "FC-P-A", "Acknowledgement after FC-P-A command"})
        Me.D711.Location = New System.Drawing.Point(6, 32)
        Me.D711.Name = "D711"
        Me.D711.Size = New System.Drawing.Size(174, 21)
        Me.D711.SySimTooltip = "d71:InputComboBox"
        Me.D711.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox13)
        Me.TabPage3.Controls.Add(Me.GroupBox12)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(612, 665)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "TVPS 2 (TC)"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Label38)
        Me.GroupBox13.Controls.Add(Me.D491)
        Me.GroupBox13.Controls.Add(Me.Label37)
        Me.GroupBox13.Controls.Add(Me.D32_TC1)
        Me.GroupBox13.Location = New System.Drawing.Point(3, 81)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(596, 77)
        Me.GroupBox13.TabIndex = 1
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Internal"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(247, 33)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(163, 13)
        Me.Label38.TabIndex = 8
        Me.Label38.Text = "D49in_Power_Monitoring_Failure"
        '
        'D491
        '
        Me.D491.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.D491.Location = New System.Drawing.Point(201, 19)
        Me.D491.Maximum = 1
        Me.D491.Name = "D491"
        Me.D491.Size = New System.Drawing.Size(40, 45)
        Me.D491.SySimTooltip = "D49:BoolSlider"
        Me.D491.TabIndex = 7
        Me.D491.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(52, 33)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(143, 13)
        Me.Label37.TabIndex = 6
        Me.Label37.Text = "D32in_Critical_Failure_TVPS"
        '
        'D32_TC1
        '
        Me.D32_TC1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.D32_TC1.Location = New System.Drawing.Point(6, 19)
        Me.D32_TC1.Maximum = 1
        Me.D32_TC1.Name = "D32_TC1"
        Me.D32_TC1.Size = New System.Drawing.Size(40, 45)
        Me.D32_TC1.SySimTooltip = "D32_TC:BoolSlider"
        Me.D32_TC1.TabIndex = 0
        Me.D32_TC1.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label36)
        Me.GroupBox12.Controls.Add(Me.D481)
        Me.GroupBox12.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(596, 72)
        Me.GroupBox12.TabIndex = 0
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Wheel"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(52, 35)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(146, 13)
        Me.Label36.TabIndex = 5
        Me.Label36.Text = "D48in_Occupancy_Detected"
        '
        'D481
        '
        Me.D481.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.D481.Location = New System.Drawing.Point(6, 19)
        Me.D481.Maximum = 1
        Me.D481.Name = "D481"
        Me.D481.Size = New System.Drawing.Size(40, 45)
        Me.D481.SySimTooltip = "D48:BoolSlider"
        Me.D481.TabIndex = 0
        Me.D481.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox15)
        Me.TabPage4.Controls.Add(Me.GroupBox14)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(612, 665)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "TDP"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Label44)
        Me.GroupBox15.Controls.Add(Me.D631)
        Me.GroupBox15.Location = New System.Drawing.Point(3, 88)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(594, 73)
        Me.GroupBox15.TabIndex = 1
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Internal"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(52, 33)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(137, 13)
        Me.Label44.TabIndex = 13
        Me.Label44.Text = "D63in_Critical_Failure_TDP"
        '
        'D631
        '
        Me.D631.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.D631.Location = New System.Drawing.Point(6, 19)
        Me.D631.Maximum = 1
        Me.D631.Name = "D631"
        Me.D631.Size = New System.Drawing.Size(40, 45)
        Me.D631.SySimTooltip = "D63:BoolSlider"
        Me.D631.TabIndex = 0
        Me.D631.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Label43)
        Me.GroupBox14.Controls.Add(Me.T621)
        Me.GroupBox14.Controls.Add(Me.Label42)
        Me.GroupBox14.Controls.Add(Me.T611)
        Me.GroupBox14.Controls.Add(Me.Label41)
        Me.GroupBox14.Controls.Add(Me.T601)
        Me.GroupBox14.Controls.Add(Me.Label40)
        Me.GroupBox14.Controls.Add(Me.T591)
        Me.GroupBox14.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(594, 79)
        Me.GroupBox14.TabIndex = 0
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Wheel"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(320, 53)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(202, 13)
        Me.Label43.TabIndex = 12
        Me.Label43.Text = "T62in_Receiving_An_Undefined_Pattern"
        '
        'T621
        '
        Me.T621.Location = New System.Drawing.Point(264, 48)
        Me.T621.Name = "T621"
        Me.T621.Size = New System.Drawing.Size(50, 23)
        Me.T621.SySimTooltip = "T62:PulseButton"
        Me.T621.TabIndex = 11
        Me.T621.Text = "T62"
        Me.T621.UseVisualStyleBackColor = True
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(62, 53)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(168, 13)
        Me.Label42.TabIndex = 10
        Me.Label42.Text = "T61in_Passing_Without_Direction"
        '
        'T611
        '
        Me.T611.Location = New System.Drawing.Point(6, 48)
        Me.T611.Name = "T611"
        Me.T611.Size = New System.Drawing.Size(50, 23)
        Me.T611.SySimTooltip = "T61:PulseButton"
        Me.T611.TabIndex = 9
        Me.T611.Text = "T61"
        Me.T611.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(320, 24)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(222, 13)
        Me.Label41.TabIndex = 8
        Me.Label41.Text = "T60in_Passing_Against_Reference_Direction"
        '
        'T601
        '
        Me.T601.Location = New System.Drawing.Point(264, 19)
        Me.T601.Name = "T601"
        Me.T601.Size = New System.Drawing.Size(50, 23)
        Me.T601.SySimTooltip = "T60:PulseButton"
        Me.T601.TabIndex = 7
        Me.T601.Text = "T60"
        Me.T601.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(62, 24)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(196, 13)
        Me.Label40.TabIndex = 6
        Me.Label40.Text = "T59in_Passing_In_Reference_Direction"
        '
        'T591
        '
        Me.T591.Location = New System.Drawing.Point(6, 19)
        Me.T591.Name = "T591"
        Me.T591.Size = New System.Drawing.Size(50, 23)
        Me.T591.SySimTooltip = "T59:PulseButton"
        Me.T591.TabIndex = 0
        Me.T591.Text = "T59"
        Me.T591.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox25)
        Me.TabPage5.Controls.Add(Me.GroupBox26)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(612, 665)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Input SMI Field Element"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.Gen_Triggered_Reset1)
        Me.GroupBox25.Controls.Add(Me.Gen_Reboot_Required1)
        Me.GroupBox25.Controls.Add(Me.Gen_Finish_Data1)
        Me.GroupBox25.Controls.Add(Me.Gen_Maintenance1)
        Me.GroupBox25.Controls.Add(Me.Label45)
        Me.GroupBox25.Controls.Add(Me.Label46)
        Me.GroupBox25.Controls.Add(Me.Label47)
        Me.GroupBox25.Controls.Add(Me.Label71)
        Me.GroupBox25.Location = New System.Drawing.Point(3, 209)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(606, 209)
        Me.GroupBox25.TabIndex = 5
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Internal Events - SubS_MDM (SMI-LS)"
        '
        'Gen_Triggered_Reset1
        '
        Me.Gen_Triggered_Reset1.Location = New System.Drawing.Point(17, 100)
        Me.Gen_Triggered_Reset1.Name = "Gen_Triggered_Reset1"
        Me.Gen_Triggered_Reset1.Size = New System.Drawing.Size(50, 23)
        Me.Gen_Triggered_Reset1.SySimTooltip = "Gen_Triggered_Reset:PulseButton"
        Me.Gen_Triggered_Reset1.TabIndex = 29
        Me.Gen_Triggered_Reset1.Text = "SMI 4"
        Me.Gen_Triggered_Reset1.UseVisualStyleBackColor = True
        '
        'Gen_Reboot_Required1
        '
        Me.Gen_Reboot_Required1.Location = New System.Drawing.Point(17, 73)
        Me.Gen_Reboot_Required1.Name = "Gen_Reboot_Required1"
        Me.Gen_Reboot_Required1.Size = New System.Drawing.Size(50, 23)
        Me.Gen_Reboot_Required1.SySimTooltip = "Gen_Reboot_Required:PulseButton"
        Me.Gen_Reboot_Required1.TabIndex = 6
        Me.Gen_Reboot_Required1.Text = "SMI 3"
        Me.Gen_Reboot_Required1.UseVisualStyleBackColor = True
        '
        'Gen_Finish_Data1
        '
        Me.Gen_Finish_Data1.Location = New System.Drawing.Point(17, 44)
        Me.Gen_Finish_Data1.Name = "Gen_Finish_Data1"
        Me.Gen_Finish_Data1.Size = New System.Drawing.Size(50, 23)
        Me.Gen_Finish_Data1.SySimTooltip = "Gen_Finish_Data:PulseButton"
        Me.Gen_Finish_Data1.TabIndex = 28
        Me.Gen_Finish_Data1.Text = "SMI 2"
        Me.Gen_Finish_Data1.UseVisualStyleBackColor = True
        '
        'Gen_Maintenance1
        '
        Me.Gen_Maintenance1.Location = New System.Drawing.Point(17, 19)
        Me.Gen_Maintenance1.Name = "Gen_Maintenance1"
        Me.Gen_Maintenance1.Size = New System.Drawing.Size(50, 23)
        Me.Gen_Maintenance1.SySimTooltip = "Gen_Maintenance:PulseButton"
        Me.Gen_Maintenance1.TabIndex = 27
        Me.Gen_Maintenance1.Text = "SMI 1"
        Me.Gen_Maintenance1.UseVisualStyleBackColor = True
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(73, 105)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(118, 13)
        Me.Label45.TabIndex = 26
        Me.Label45.Text = "MDM_Triggered_Reset"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(73, 78)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(91, 13)
        Me.Label46.TabIndex = 25
        Me.Label46.Text = "Reboot_Required"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(73, 24)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(166, 13)
        Me.Label47.TabIndex = 24
        Me.Label47.Text = "MDM_Maintenance_Commanded"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(73, 49)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(116, 13)
        Me.Label71.TabIndex = 23
        Me.Label71.Text = "Data_Update_Finished"
        '
        'GroupBox26
        '
        Me.GroupBox26.Controls.Add(Me.Gen_D201)
        Me.GroupBox26.Controls.Add(Me.Label72)
        Me.GroupBox26.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(606, 202)
        Me.GroupBox26.TabIndex = 4
        Me.GroupBox26.TabStop = False
        Me.GroupBox26.Text = "Configuration - SubS_MDM (SMI-LS)"
        '
        'Gen_D201
        '
        Me.Gen_D201.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Gen_D201.Location = New System.Drawing.Point(15, 19)
        Me.Gen_D201.Maximum = 1
        Me.Gen_D201.Name = "Gen_D201"
        Me.Gen_D201.Size = New System.Drawing.Size(40, 45)
        Me.Gen_D201.SySimTooltip = "Gen_D20:BoolSlider"
        Me.Gen_D201.TabIndex = 19
        Me.Gen_D201.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(61, 34)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(115, 13)
        Me.Label72.TabIndex = 18
        Me.Label72.Text = "D20_Con_MDM_Used"
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.Label73)
        Me.TabPage9.Controls.Add(Me.GroupBox27)
        Me.TabPage9.Controls.Add(Me.GroupBox31)
        Me.TabPage9.Controls.Add(Me.GroupBox35)
        Me.TabPage9.Controls.Add(Me.GroupBox36)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(612, 665)
        Me.TabPage9.TabIndex = 5
        Me.TabPage9.Text = "Input EST Field Element | Input SCI"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(280, 564)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(323, 65)
        Me.Label73.TabIndex = 53
        Me.Label73.Text = "To setup the EfeS into OPERATIONAL press the following buttons:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "T1in_" &
    "Power_On_Detected" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "T4in_Booted" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "T5in_SCP_Co" &
    "nnection_Established" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "T49in_Enable_Or_Connect_PDI_EfeS"
        '
        'GroupBox27
        '
        Me.GroupBox27.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox27.Controls.Add(Me.GroupBox28)
        Me.GroupBox27.Controls.Add(Me.GroupBox29)
        Me.GroupBox27.Controls.Add(Me.GroupBox30)
        Me.GroupBox27.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(268, 456)
        Me.GroupBox27.TabIndex = 50
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Text = "Subsystem - Electronic Interlocking (Primary)"
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.Gen_T491)
        Me.GroupBox28.Controls.Add(Me.Gen_T481)
        Me.GroupBox28.Controls.Add(Me.Gen_T451)
        Me.GroupBox28.Controls.Add(Me.Gen_T441)
        Me.GroupBox28.Controls.Add(Me.Label74)
        Me.GroupBox28.Controls.Add(Me.Label75)
        Me.GroupBox28.Controls.Add(Me.Label76)
        Me.GroupBox28.Controls.Add(Me.Label77)
        Me.GroupBox28.Location = New System.Drawing.Point(6, 299)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(261, 140)
        Me.GroupBox28.TabIndex = 40
        Me.GroupBox28.TabStop = False
        Me.GroupBox28.Text = "Internal Events (S_SCI_EfeS_Prim)"
        '
        'Gen_T491
        '
        Me.Gen_T491.Location = New System.Drawing.Point(6, 105)
        Me.Gen_T491.Name = "Gen_T491"
        Me.Gen_T491.Size = New System.Drawing.Size(50, 23)
        Me.Gen_T491.SySimTooltip = "Gen_T49:PulseButton"
        Me.Gen_T491.TabIndex = 55
        Me.Gen_T491.Text = "T49"
        Me.Gen_T491.UseVisualStyleBackColor = True
        '
        'Gen_T481
        '
        Me.Gen_T481.Location = New System.Drawing.Point(6, 77)
        Me.Gen_T481.Name = "Gen_T481"
        Me.Gen_T481.Size = New System.Drawing.Size(50, 23)
        Me.Gen_T481.SySimTooltip = "Gen_T48:PulseButton"
        Me.Gen_T481.TabIndex = 54
        Me.Gen_T481.Text = "T48"
        Me.Gen_T481.UseVisualStyleBackColor = True
        '
        'Gen_T451
        '
        Me.Gen_T451.Location = New System.Drawing.Point(6, 49)
        Me.Gen_T451.Name = "Gen_T451"
        Me.Gen_T451.Size = New System.Drawing.Size(50, 23)
        Me.Gen_T451.SySimTooltip = "Gen_T45:PulseButton"
        Me.Gen_T451.TabIndex = 29
        Me.Gen_T451.Text = "T45"
        Me.Gen_T451.UseVisualStyleBackColor = True
        '
        'Gen_T441
        '
        Me.Gen_T441.Location = New System.Drawing.Point(6, 20)
        Me.Gen_T441.Name = "Gen_T441"
        Me.Gen_T441.Size = New System.Drawing.Size(50, 23)
        Me.Gen_T441.SySimTooltip = "Gen_T44:PulseButton"
        Me.Gen_T441.TabIndex = 28
        Me.Gen_T441.Text = "T44"
        Me.Gen_T441.UseVisualStyleBackColor = True
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(54, 113)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(189, 13)
        Me.Label74.TabIndex = 27
        Me.Label74.Text = "T49in_Enable_Or_Connect_PDI_EfeS"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(54, 83)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(205, 13)
        Me.Label75.TabIndex = 25
        Me.Label75.Text = "T48in_Disable_Or_Disconnect_PDI_EfeS"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(54, 54)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(136, 13)
        Me.Label76.TabIndex = 23
        Me.Label76.Text = "T45in_Reset_Severe_Error"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(54, 25)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(139, 13)
        Me.Label77.TabIndex = 21
        Me.Label77.Text = "T44in_Initiate_Maintenance"
        '
        'GroupBox29
        '
        Me.GroupBox29.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox29.Controls.Add(Me.Gen_T221)
        Me.GroupBox29.Controls.Add(Me.Gen_T211)
        Me.GroupBox29.Controls.Add(Me.Gen_T201)
        Me.GroupBox29.Controls.Add(Me.Label109)
        Me.GroupBox29.Controls.Add(Me.Label111)
        Me.GroupBox29.Controls.Add(Me.Label112)
        Me.GroupBox29.Location = New System.Drawing.Point(6, 193)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(262, 100)
        Me.GroupBox29.TabIndex = 39
        Me.GroupBox29.TabStop = False
        Me.GroupBox29.Text = "Internal Error Events (SAP_SubS_EIL)"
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
        'GroupBox30
        '
        Me.GroupBox30.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox30.Controls.Add(Me.Gen_D41)
        Me.GroupBox30.Controls.Add(Me.Gen_D31)
        Me.GroupBox30.Controls.Add(Me.Gen_T471)
        Me.GroupBox30.Controls.Add(Me.Gen_D391)
        Me.GroupBox30.Controls.Add(Me.Gen_D21)
        Me.GroupBox30.Controls.Add(Me.Label78)
        Me.GroupBox30.Controls.Add(Me.Label79)
        Me.GroupBox30.Controls.Add(Me.Label80)
        Me.GroupBox30.Controls.Add(Me.Label81)
        Me.GroupBox30.Controls.Add(Me.Label82)
        Me.GroupBox30.Location = New System.Drawing.Point(6, 20)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(262, 172)
        Me.GroupBox30.TabIndex = 37
        Me.GroupBox30.TabStop = False
        Me.GroupBox30.Text = "Configuration (SAP_SubS_EIL)"
        '
        'Gen_T471
        '
        Me.Gen_T471.Location = New System.Drawing.Point(6, 143)
        Me.Gen_T471.Name = "Gen_T471"
        Me.Gen_T471.Size = New System.Drawing.Size(50, 23)
        Me.Gen_T471.SySimTooltip = "Gen_T47:PulseButton"
        Me.Gen_T471.TabIndex = 53
        Me.Gen_T471.Text = "T47"
        Me.Gen_T471.UseVisualStyleBackColor = True
        '
        'Gen_D391
        '
        Me.Gen_D391.Location = New System.Drawing.Point(8, 97)
        Me.Gen_D391.Maximum = 1
        Me.Gen_D391.Name = "Gen_D391"
        Me.Gen_D391.Size = New System.Drawing.Size(40, 45)
        Me.Gen_D391.SySimTooltip = "Gen_D39:BoolSlider"
        Me.Gen_D391.TabIndex = 52
        Me.Gen_D391.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Gen_D21
        '
        Me.Gen_D21.Location = New System.Drawing.Point(6, 19)
        Me.Gen_D21.Name = "Gen_D21"
        Me.Gen_D21.Size = New System.Drawing.Size(50, 20)
        Me.Gen_D21.SySimTooltip = "Gen_D2:InputIntegerBox"
        Me.Gen_D21.TabIndex = 49
        Me.Gen_D21.Text = "2000"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(54, 149)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(205, 13)
        Me.Label78.TabIndex = 48
        Me.Label78.Text = "T47in_Con_Other_PDI_Version_Available"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(54, 115)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(151, 13)
        Me.Label79.TabIndex = 46
        Me.Label79.Text = "D39in_Con_Last_PDI_Version"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(54, 22)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(188, 13)
        Me.Label80.TabIndex = 42
        Me.Label80.Text = "D2in_Con_tmax_PDI_Connection [ms]"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(54, 75)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(139, 13)
        Me.Label81.TabIndex = 36
        Me.Label81.Text = "D4in_Con_Checksum_Data"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(54, 48)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(119, 13)
        Me.Label82.TabIndex = 35
        Me.Label82.Text = "D3in_Con_PDI_Version"
        '
        'GroupBox31
        '
        Me.GroupBox31.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox31.Controls.Add(Me.GroupBox32)
        Me.GroupBox31.Controls.Add(Me.GroupBox33)
        Me.GroupBox31.Controls.Add(Me.GroupBox34)
        Me.GroupBox31.Location = New System.Drawing.Point(276, 3)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(278, 456)
        Me.GroupBox31.TabIndex = 51
        Me.GroupBox31.TabStop = False
        Me.GroupBox31.Text = "Subsystem - XX EfeS (Secondary)"
        '
        'GroupBox32
        '
        Me.GroupBox32.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox32.Controls.Add(Me.Gen_T5N1)
        Me.GroupBox32.Controls.Add(Me.Gen_D211)
        Me.GroupBox32.Controls.Add(Me.Gen_T71)
        Me.GroupBox32.Controls.Add(Me.Gen_T41)
        Me.GroupBox32.Controls.Add(Me.Gen_T31)
        Me.GroupBox32.Controls.Add(Me.Gen_T21)
        Me.GroupBox32.Controls.Add(Me.Gen_T11)
        Me.GroupBox32.Controls.Add(Me.Label83)
        Me.GroupBox32.Controls.Add(Me.Label84)
        Me.GroupBox32.Controls.Add(Me.Label85)
        Me.GroupBox32.Controls.Add(Me.Label86)
        Me.GroupBox32.Controls.Add(Me.Label87)
        Me.GroupBox32.Controls.Add(Me.Label88)
        Me.GroupBox32.Controls.Add(Me.Label89)
        Me.GroupBox32.Location = New System.Drawing.Point(7, 233)
        Me.GroupBox32.Name = "GroupBox32"
        Me.GroupBox32.Size = New System.Drawing.Size(265, 223)
        Me.GroupBox32.TabIndex = 37
        Me.GroupBox32.TabStop = False
        Me.GroupBox32.Text = "Internal Events (EST_EfeS)"
        '
        'Gen_T5N1
        '
        Me.Gen_T5N1.Location = New System.Drawing.Point(4, 160)
        Me.Gen_T5N1.Name = "Gen_T5N1"
        Me.Gen_T5N1.Size = New System.Drawing.Size(50, 23)
        Me.Gen_T5N1.SySimTooltip = "Gen_T5N:PulseButton"
        Me.Gen_T5N1.TabIndex = 54
        Me.Gen_T5N1.Text = "T5"
        Me.Gen_T5N1.UseVisualStyleBackColor = True
        '
        'Gen_D211
        '
        Me.Gen_D211.Location = New System.Drawing.Point(4, 24)
        Me.Gen_D211.Name = "Gen_D211"
        Me.Gen_D211.Size = New System.Drawing.Size(51, 20)
        Me.Gen_D211.SySimTooltip = "Gen_D21:InputIntegerBox"
        Me.Gen_D211.TabIndex = 54
        Me.Gen_D211.Text = "10000"
        '
        'Gen_T71
        '
        Me.Gen_T71.Location = New System.Drawing.Point(4, 187)
        Me.Gen_T71.Name = "Gen_T71"
        Me.Gen_T71.Size = New System.Drawing.Size(50, 23)
        Me.Gen_T71.SySimTooltip = "Gen_T7:PulseButton"
        Me.Gen_T71.TabIndex = 47
        Me.Gen_T71.Text = "T7"
        Me.Gen_T71.UseVisualStyleBackColor = True
        '
        'Gen_T41
        '
        Me.Gen_T41.Location = New System.Drawing.Point(4, 133)
        Me.Gen_T41.Name = "Gen_T41"
        Me.Gen_T41.Size = New System.Drawing.Size(50, 23)
        Me.Gen_T41.SySimTooltip = "Gen_T4:PulseButton"
        Me.Gen_T41.TabIndex = 45
        Me.Gen_T41.Text = "T4"
        Me.Gen_T41.UseVisualStyleBackColor = True
        '
        'Gen_T31
        '
        Me.Gen_T31.Location = New System.Drawing.Point(4, 107)
        Me.Gen_T31.Name = "Gen_T31"
        Me.Gen_T31.Size = New System.Drawing.Size(50, 23)
        Me.Gen_T31.SySimTooltip = "Gen_T3:PulseButton"
        Me.Gen_T31.TabIndex = 44
        Me.Gen_T31.Text = "T3"
        Me.Gen_T31.UseVisualStyleBackColor = True
        '
        'Gen_T21
        '
        Me.Gen_T21.Location = New System.Drawing.Point(5, 81)
        Me.Gen_T21.Name = "Gen_T21"
        Me.Gen_T21.Size = New System.Drawing.Size(50, 23)
        Me.Gen_T21.SySimTooltip = "Gen_T2:PulseButton"
        Me.Gen_T21.TabIndex = 43
        Me.Gen_T21.Text = "T2"
        Me.Gen_T21.UseVisualStyleBackColor = True
        '
        'Gen_T11
        '
        Me.Gen_T11.Location = New System.Drawing.Point(5, 56)
        Me.Gen_T11.Name = "Gen_T11"
        Me.Gen_T11.Size = New System.Drawing.Size(50, 23)
        Me.Gen_T11.SySimTooltip = "Gen_T1:PulseButton"
        Me.Gen_T11.TabIndex = 42
        Me.Gen_T11.Text = "T1"
        Me.Gen_T11.UseVisualStyleBackColor = True
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(61, 30)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(198, 13)
        Me.Label83.TabIndex = 41
        Me.Label83.Text = "D21in_Con_tmax_No_Maintenence [ms]"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(60, 192)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(184, 13)
        Me.Label84.TabIndex = 31
        Me.Label84.Text = "T7in_Invalid_Or_Missing_Basic_Data"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(60, 166)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(114, 13)
        Me.Label85.TabIndex = 30
        Me.Label85.Text = "T5in_SIL_Not_Fulfilled"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(60, 140)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(68, 13)
        Me.Label86.TabIndex = 29
        Me.Label86.Text = "T4in_Booted"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(60, 114)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(62, 13)
        Me.Label87.TabIndex = 28
        Me.Label87.Text = "T3in_Reset"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(60, 88)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(134, 13)
        Me.Label88.TabIndex = 27
        Me.Label88.Text = "T2in_Power_Off_Detected"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(60, 62)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(134, 13)
        Me.Label89.TabIndex = 26
        Me.Label89.Text = "T1in_Power_On_Detected"
        '
        'GroupBox33
        '
        Me.GroupBox33.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox33.Controls.Add(Me.Gen_T22_N1)
        Me.GroupBox33.Controls.Add(Me.Gen_T21N1)
        Me.GroupBox33.Controls.Add(Me.Gen_T20N1)
        Me.GroupBox33.Controls.Add(Me.Label90)
        Me.GroupBox33.Controls.Add(Me.Label91)
        Me.GroupBox33.Controls.Add(Me.Label92)
        Me.GroupBox33.Location = New System.Drawing.Point(6, 128)
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.Size = New System.Drawing.Size(266, 100)
        Me.GroupBox33.TabIndex = 37
        Me.GroupBox33.TabStop = False
        Me.GroupBox33.Text = "Internal Error Events (SAP_SubS_XX)"
        '
        'Gen_T22_N1
        '
        Me.Gen_T22_N1.Location = New System.Drawing.Point(6, 67)
        Me.Gen_T22_N1.Name = "Gen_T22_N1"
        Me.Gen_T22_N1.Size = New System.Drawing.Size(50, 23)
        Me.Gen_T22_N1.SySimTooltip = "Gen_T22_N:PulseButton"
        Me.Gen_T22_N1.TabIndex = 32
        Me.Gen_T22_N1.Text = "T22"
        Me.Gen_T22_N1.UseVisualStyleBackColor = True
        '
        'Gen_T21N1
        '
        Me.Gen_T21N1.Location = New System.Drawing.Point(6, 42)
        Me.Gen_T21N1.Name = "Gen_T21N1"
        Me.Gen_T21N1.Size = New System.Drawing.Size(50, 23)
        Me.Gen_T21N1.SySimTooltip = "Gen_T21N:PulseButton"
        Me.Gen_T21N1.TabIndex = 31
        Me.Gen_T21N1.Text = "T21"
        Me.Gen_T21N1.UseVisualStyleBackColor = True
        '
        'Gen_T20N1
        '
        Me.Gen_T20N1.Location = New System.Drawing.Point(6, 17)
        Me.Gen_T20N1.Name = "Gen_T20N1"
        Me.Gen_T20N1.Size = New System.Drawing.Size(50, 23)
        Me.Gen_T20N1.SySimTooltip = "Gen_T20N:PulseButton"
        Me.Gen_T20N1.TabIndex = 30
        Me.Gen_T20N1.Text = "T20"
        Me.Gen_T20N1.UseVisualStyleBackColor = True
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(62, 70)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(155, 13)
        Me.Label90.TabIndex = 29
        Me.Label90.Text = "T22in_Content_Telegram_Error"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(62, 46)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(149, 13)
        Me.Label91.TabIndex = 28
        Me.Label91.Text = "T21in_Formal_Telegram_Error"
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Location = New System.Drawing.Point(62, 22)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(107, 13)
        Me.Label92.TabIndex = 27
        Me.Label92.Text = "T20in_Protocol_Error"
        '
        'GroupBox34
        '
        Me.GroupBox34.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox34.Controls.Add(Me.Gen_D4N1)
        Me.GroupBox34.Controls.Add(Me.Gen_D3N1)
        Me.GroupBox34.Controls.Add(Me.Label93)
        Me.GroupBox34.Controls.Add(Me.Label94)
        Me.GroupBox34.Location = New System.Drawing.Point(6, 20)
        Me.GroupBox34.Name = "GroupBox34"
        Me.GroupBox34.Size = New System.Drawing.Size(266, 102)
        Me.GroupBox34.TabIndex = 35
        Me.GroupBox34.TabStop = False
        Me.GroupBox34.Text = "Configuration (SAP_SubS_XX)"
        '
        'Gen_D4N1
        '
        Me.Gen_D4N1.Location = New System.Drawing.Point(6, 71)
        Me.Gen_D4N1.Name = "Gen_D4N1"
        Me.Gen_D4N1.Size = New System.Drawing.Size(50, 20)
        Me.Gen_D4N1.SySimTooltip = "Gen_D4N:InputTextBox"
        Me.Gen_D4N1.TabIndex = 38
        Me.Gen_D4N1.Text = "123"
        '
        'Gen_D3N1
        '
        Me.Gen_D3N1.Location = New System.Drawing.Point(6, 45)
        Me.Gen_D3N1.Name = "Gen_D3N1"
        Me.Gen_D3N1.Size = New System.Drawing.Size(50, 20)
        Me.Gen_D3N1.SySimTooltip = "Gen_D3N:InputTextBox"
        Me.Gen_D3N1.TabIndex = 37
        Me.Gen_D3N1.Text = "1"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Location = New System.Drawing.Point(62, 75)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(139, 13)
        Me.Label93.TabIndex = 36
        Me.Label93.Text = "D4in_Con_Checksum_Data"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Location = New System.Drawing.Point(62, 48)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(119, 13)
        Me.Label94.TabIndex = 35
        Me.Label94.Text = "D3in_Con_PDI_Version"
        '
        'GroupBox35
        '
        Me.GroupBox35.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox35.Location = New System.Drawing.Point(277, 466)
        Me.GroupBox35.Name = "GroupBox35"
        Me.GroupBox35.Size = New System.Drawing.Size(277, 81)
        Me.GroupBox35.TabIndex = 52
        Me.GroupBox35.TabStop = False
        Me.GroupBox35.Text = "Configuration (Primary/Secondary)"
        '
        'GroupBox36
        '
        Me.GroupBox36.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox36.Controls.Add(Me.Gen_T51)
        Me.GroupBox36.Controls.Add(Me.Gen_T101)
        Me.GroupBox36.Controls.Add(Me.Label96)
        Me.GroupBox36.Controls.Add(Me.Label97)
        Me.GroupBox36.Location = New System.Drawing.Point(3, 466)
        Me.GroupBox36.Name = "GroupBox36"
        Me.GroupBox36.Size = New System.Drawing.Size(268, 81)
        Me.GroupBox36.TabIndex = 49
        Me.GroupBox36.TabStop = False
        Me.GroupBox36.Text = "SCP (Primary/Secondary)"
        '
        'Gen_T101
        '
        Me.Gen_T101.Location = New System.Drawing.Point(12, 49)
        Me.Gen_T101.Name = "Gen_T101"
        Me.Gen_T101.Size = New System.Drawing.Size(50, 23)
        Me.Gen_T101.SySimTooltip = "Gen_T10:PulseButton"
        Me.Gen_T101.TabIndex = 54
        Me.Gen_T101.Text = "T10"
        Me.Gen_T101.UseVisualStyleBackColor = True
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Location = New System.Drawing.Point(61, 54)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(180, 13)
        Me.Label96.TabIndex = 38
        Me.Label96.Text = "T10in_SCP_Connection_Terminated"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Location = New System.Drawing.Point(61, 25)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(175, 13)
        Me.Label97.TabIndex = 37
        Me.Label97.Text = "T5in_SCP_Connection_Established"
        '
        'GroupBox16
        '
        Me.GroupBox16.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox16.Controls.Add(Me.TDP)
        Me.GroupBox16.Location = New System.Drawing.Point(651, 12)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(576, 718)
        Me.GroupBox16.TabIndex = 1
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Output Controls"
        '
        'TDP
        '
        Me.TDP.Controls.Add(Me.TabPage6)
        Me.TDP.Controls.Add(Me.TabPage7)
        Me.TDP.Controls.Add(Me.TabPage10)
        Me.TDP.Controls.Add(Me.TabPage8)
        Me.TDP.Location = New System.Drawing.Point(6, 15)
        Me.TDP.Name = "TDP"
        Me.TDP.SelectedIndex = 0
        Me.TDP.Size = New System.Drawing.Size(564, 691)
        Me.TDP.TabIndex = 2
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Label32)
        Me.TabPage6.Controls.Add(Me.Fillinglevel1)
        Me.TabPage6.Controls.Add(Me.GroupBox22)
        Me.TabPage6.Controls.Add(Me.GroupBox17)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(556, 665)
        Me.TabPage6.TabIndex = 0
        Me.TabPage6.Text = "TVPS1 & 2"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(124, 627)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(110, 13)
        Me.Label32.TabIndex = 38
        Me.Label32.Text = "Fillinglevel (for testing)"
        '
        'Fillinglevel1
        '
        Me.Fillinglevel1.Location = New System.Drawing.Point(18, 624)
        Me.Fillinglevel1.Name = "Fillinglevel1"
        Me.Fillinglevel1.Size = New System.Drawing.Size(100, 20)
        Me.Fillinglevel1.SySimTooltip = "Fillinglevel:OutputIntegerBox"
        Me.Fillinglevel1.TabIndex = 2
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.GroupBox23)
        Me.GroupBox22.Location = New System.Drawing.Point(6, 509)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(525, 99)
        Me.GroupBox22.TabIndex = 1
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Maintainer"
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.Label2)
        Me.GroupBox23.Controls.Add(Me.T361)
        Me.GroupBox23.Controls.Add(Me.Label63)
        Me.GroupBox23.Controls.Add(Me.D361)
        Me.GroupBox23.Location = New System.Drawing.Point(12, 19)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(500, 69)
        Me.GroupBox23.TabIndex = 0
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "TVPS 1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(286, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(143, 13)
        Me.Label2.TabIndex = 37
        Me.Label2.Text = "T36out_Command_Rejected"
        '
        'T361
        '
        Me.T361.BackColor = System.Drawing.Color.DarkGray
        Me.T361.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T361.Location = New System.Drawing.Point(250, 27)
        Me.T361.Name = "T361"
        Me.T361.Size = New System.Drawing.Size(30, 30)
        Me.T361.SySimTooltip = "T36:PulseIndicator"
        Me.T361.TabIndex = 36
        Me.T361.TabStop = False
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(6, 21)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(144, 13)
        Me.Label63.TabIndex = 35
        Me.Label63.Text = "D36out_Command_Rejected"
        '
        'D361
        '
        Me.D361.Location = New System.Drawing.Point(6, 37)
        Me.D361.Name = "D361"
        Me.D361.Size = New System.Drawing.Size(187, 20)
        Me.D361.SySimTooltip = "D36:OutputTextBox"
        Me.D361.TabIndex = 0
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.GroupBox20)
        Me.GroupBox17.Controls.Add(Me.GroupBox18)
        Me.GroupBox17.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(525, 497)
        Me.GroupBox17.TabIndex = 0
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Subsystem - Electronic Interlocking"
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.Label69)
        Me.GroupBox20.Controls.Add(Me.T661)
        Me.GroupBox20.Controls.Add(Me.Label60)
        Me.GroupBox20.Controls.Add(Me.D691)
        Me.GroupBox20.Controls.Add(Me.Label59)
        Me.GroupBox20.Controls.Add(Me.D681)
        Me.GroupBox20.Controls.Add(Me.Label58)
        Me.GroupBox20.Controls.Add(Me.D671)
        Me.GroupBox20.Controls.Add(Me.Label57)
        Me.GroupBox20.Controls.Add(Me.D661)
        Me.GroupBox20.Location = New System.Drawing.Point(7, 334)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(505, 152)
        Me.GroupBox20.TabIndex = 1
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "TVPS 2"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(41, 112)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(168, 13)
        Me.Label69.TabIndex = 33
        Me.Label69.Text = "t66out_TVPS_Occupancy_Status"
        '
        'T661
        '
        Me.T661.BackColor = System.Drawing.Color.DarkGray
        Me.T661.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T661.Location = New System.Drawing.Point(5, 96)
        Me.T661.Name = "T661"
        Me.T661.Size = New System.Drawing.Size(30, 30)
        Me.T661.SySimTooltip = "t66:PulseIndicator"
        Me.T661.TabIndex = 32
        Me.T661.TabStop = False
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(254, 60)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(139, 13)
        Me.Label60.TabIndex = 31
        Me.Label60.Text = "d66out_Disturbance_Status"
        '
        'D691
        '
        Me.D691.Location = New System.Drawing.Point(256, 76)
        Me.D691.Name = "D691"
        Me.D691.Size = New System.Drawing.Size(193, 20)
        Me.D691.SySimTooltip = "d69:OutputTextBox"
        Me.D691.TabIndex = 30
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(254, 21)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(106, 13)
        Me.Label59.TabIndex = 29
        Me.Label59.Text = "d66out_POM_Status"
        '
        'D681
        '
        Me.D681.Location = New System.Drawing.Point(256, 35)
        Me.D681.Name = "D681"
        Me.D681.Size = New System.Drawing.Size(192, 20)
        Me.D681.SySimTooltip = "d68:OutputTextBox"
        Me.D681.TabIndex = 28
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(9, 21)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(171, 13)
        Me.Label58.TabIndex = 27
        Me.Label58.Text = "d66out_TVPS_Occupancy_Status"
        '
        'D671
        '
        Me.D671.Location = New System.Drawing.Point(6, 35)
        Me.D671.Name = "D671"
        Me.D671.Size = New System.Drawing.Size(187, 20)
        Me.D671.SySimTooltip = "d67:OutputTextBox"
        Me.D671.TabIndex = 26
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(41, 76)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(199, 13)
        Me.Label57.TabIndex = 25
        Me.Label57.Text = "d66out_Ability_To_Be_Forced_To_Clear"
        '
        'D661
        '
        Me.D661.BackColor = System.Drawing.Color.DarkGray
        Me.D661.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.D661.Location = New System.Drawing.Point(6, 60)
        Me.D661.Name = "D661"
        Me.D661.Size = New System.Drawing.Size(30, 30)
        Me.D661.SySimTooltip = "d66:BoolIndicator"
        Me.D661.TabIndex = 0
        Me.D661.TabStop = False
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.Label68)
        Me.GroupBox18.Controls.Add(Me.T841)
        Me.GroupBox18.Controls.Add(Me.Label67)
        Me.GroupBox18.Controls.Add(Me.T831)
        Me.GroupBox18.Controls.Add(Me.Label66)
        Me.GroupBox18.Controls.Add(Me.T821)
        Me.GroupBox18.Controls.Add(Me.Label53)
        Me.GroupBox18.Controls.Add(Me.D841)
        Me.GroupBox18.Controls.Add(Me.Label55)
        Me.GroupBox18.Controls.Add(Me.D831)
        Me.GroupBox18.Controls.Add(Me.Label54)
        Me.GroupBox18.Controls.Add(Me.D821)
        Me.GroupBox18.Controls.Add(Me.GroupBox19)
        Me.GroupBox18.Location = New System.Drawing.Point(6, 17)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(506, 311)
        Me.GroupBox18.TabIndex = 0
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "TVPS 1"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(292, 248)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(139, 13)
        Me.Label68.TabIndex = 37
        Me.Label68.Text = "t84out_Command_Rejected"
        '
        'T841
        '
        Me.T841.BackColor = System.Drawing.Color.DarkGray
        Me.T841.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T841.Location = New System.Drawing.Point(256, 238)
        Me.T841.Name = "T841"
        Me.T841.Size = New System.Drawing.Size(30, 30)
        Me.T841.SySimTooltip = "t84:PulseIndicator"
        Me.T841.TabIndex = 36
        Me.T841.TabStop = False
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(292, 210)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(113, 13)
        Me.Label67.TabIndex = 35
        Me.Label67.Text = "t83out_FC_P_A_failed"
        '
        'T831
        '
        Me.T831.BackColor = System.Drawing.Color.DarkGray
        Me.T831.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T831.Location = New System.Drawing.Point(256, 200)
        Me.T831.Name = "T831"
        Me.T831.Size = New System.Drawing.Size(30, 30)
        Me.T831.SySimTooltip = "t83:PulseIndicator"
        Me.T831.TabIndex = 34
        Me.T831.TabStop = False
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(292, 171)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(100, 13)
        Me.Label66.TabIndex = 33
        Me.Label66.Text = "t82out_FC_P_failed"
        '
        'T821
        '
        Me.T821.BackColor = System.Drawing.Color.DarkGray
        Me.T821.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T821.Location = New System.Drawing.Point(256, 161)
        Me.T821.Name = "T821"
        Me.T821.Size = New System.Drawing.Size(30, 30)
        Me.T821.SySimTooltip = "t82:PulseIndicator"
        Me.T821.TabIndex = 32
        Me.T821.TabStop = False
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(4, 232)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(142, 13)
        Me.Label53.TabIndex = 25
        Me.Label53.Text = "d84out_Command_Rejected"
        '
        'D841
        '
        Me.D841.Location = New System.Drawing.Point(6, 248)
        Me.D841.Name = "D841"
        Me.D841.Size = New System.Drawing.Size(187, 20)
        Me.D841.SySimTooltip = "d84:OutputTextBox"
        Me.D841.TabIndex = 29
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(6, 194)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(116, 13)
        Me.Label55.TabIndex = 28
        Me.Label55.Text = "d83out_FC_P_A_failed"
        '
        'D831
        '
        Me.D831.Location = New System.Drawing.Point(6, 210)
        Me.D831.Name = "D831"
        Me.D831.Size = New System.Drawing.Size(187, 20)
        Me.D831.SySimTooltip = "d83:OutputTextBox"
        Me.D831.TabIndex = 27
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(6, 155)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(103, 13)
        Me.Label54.TabIndex = 26
        Me.Label54.Text = "d82out_FC_P_failed"
        '
        'D821
        '
        Me.D821.Location = New System.Drawing.Point(6, 171)
        Me.D821.Name = "D821"
        Me.D821.Size = New System.Drawing.Size(187, 20)
        Me.D821.SySimTooltip = "d82:OutputTextBox"
        Me.D821.TabIndex = 26
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.Label65)
        Me.GroupBox19.Controls.Add(Me.T751)
        Me.GroupBox19.Controls.Add(Me.Label52)
        Me.GroupBox19.Controls.Add(Me.D791)
        Me.GroupBox19.Controls.Add(Me.D801)
        Me.GroupBox19.Controls.Add(Me.D751)
        Me.GroupBox19.Controls.Add(Me.Label51)
        Me.GroupBox19.Controls.Add(Me.Label48)
        Me.GroupBox19.Controls.Add(Me.D761)
        Me.GroupBox19.Controls.Add(Me.Label50)
        Me.GroupBox19.Controls.Add(Me.Label49)
        Me.GroupBox19.Controls.Add(Me.D771)
        Me.GroupBox19.Location = New System.Drawing.Point(6, 11)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(490, 137)
        Me.GroupBox19.TabIndex = 25
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Occupancy Status"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(286, 108)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(168, 13)
        Me.Label65.TabIndex = 26
        Me.Label65.Text = "t75out_TVPS_Occupancy_Status"
        '
        'T751
        '
        Me.T751.BackColor = System.Drawing.Color.DarkGray
        Me.T751.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T751.Location = New System.Drawing.Point(250, 98)
        Me.T751.Name = "T751"
        Me.T751.Size = New System.Drawing.Size(30, 30)
        Me.T751.SySimTooltip = "t75:PulseIndicator"
        Me.T751.TabIndex = 25
        Me.T751.TabStop = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(248, 55)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(122, 13)
        Me.Label52.TabIndex = 24
        Me.Label52.Text = "d75out_Change_Trigger"
        '
        'D791
        '
        Me.D791.Location = New System.Drawing.Point(251, 33)
        Me.D791.Name = "D791"
        Me.D791.Size = New System.Drawing.Size(192, 20)
        Me.D791.SySimTooltip = "d79:OutputTextBox"
        Me.D791.TabIndex = 21
        '
        'D801
        '
        Me.D801.Location = New System.Drawing.Point(251, 71)
        Me.D801.Name = "D801"
        Me.D801.Size = New System.Drawing.Size(192, 20)
        Me.D801.SySimTooltip = "d80:OutputTextBox"
        Me.D801.TabIndex = 23
        '
        'D751
        '
        Me.D751.Location = New System.Drawing.Point(7, 33)
        Me.D751.Name = "D751"
        Me.D751.Size = New System.Drawing.Size(180, 20)
        Me.D751.SySimTooltip = "d75:OutputTextBox"
        Me.D751.TabIndex = 0
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(248, 17)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(141, 13)
        Me.Label51.TabIndex = 22
        Me.Label51.Text = "d75out_Reason_For_Failure"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(4, 17)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(137, 13)
        Me.Label48.TabIndex = 16
        Me.Label48.Text = "d75out_Occupancy_Status"
        '
        'D761
        '
        Me.D761.BackColor = System.Drawing.Color.DarkGray
        Me.D761.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.D761.Location = New System.Drawing.Point(7, 59)
        Me.D761.Name = "D761"
        Me.D761.Size = New System.Drawing.Size(30, 30)
        Me.D761.SySimTooltip = "d76:BoolIndicator"
        Me.D761.TabIndex = 17
        Me.D761.TabStop = False
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(4, 92)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(94, 13)
        Me.Label50.TabIndex = 20
        Me.Label50.Text = "d75out_Fillinglevel"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(43, 71)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(199, 13)
        Me.Label49.TabIndex = 18
        Me.Label49.Text = "d75out_Ability_To_Be_Forced_To_Clear"
        '
        'D771
        '
        Me.D771.Location = New System.Drawing.Point(7, 108)
        Me.D771.Name = "D771"
        Me.D771.Size = New System.Drawing.Size(53, 20)
        Me.D771.SySimTooltip = "d77:OutputIntegerBox"
        Me.D771.TabIndex = 19
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.GroupBox24)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(556, 665)
        Me.TabPage7.TabIndex = 1
        Me.TabPage7.Text = "TDP"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.GroupBox21)
        Me.GroupBox24.Location = New System.Drawing.Point(3, 10)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(547, 129)
        Me.GroupBox24.TabIndex = 4
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Subsystem - Electronic Interlocking"
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.Label70)
        Me.GroupBox21.Controls.Add(Me.T641)
        Me.GroupBox21.Controls.Add(Me.Label62)
        Me.GroupBox21.Controls.Add(Me.D651)
        Me.GroupBox21.Controls.Add(Me.Label61)
        Me.GroupBox21.Controls.Add(Me.D641)
        Me.GroupBox21.Location = New System.Drawing.Point(6, 19)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(517, 106)
        Me.GroupBox21.TabIndex = 3
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "TDP"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(249, 30)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(101, 13)
        Me.Label70.TabIndex = 36
        Me.Label70.Text = "t64out_TDP_Status"
        '
        'T641
        '
        Me.T641.BackColor = System.Drawing.Color.DarkGray
        Me.T641.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T641.Location = New System.Drawing.Point(213, 22)
        Me.T641.Name = "T641"
        Me.T641.Size = New System.Drawing.Size(30, 30)
        Me.T641.SySimTooltip = "t64:PulseIndicator"
        Me.T641.TabIndex = 35
        Me.T641.TabStop = False
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(10, 63)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(116, 13)
        Me.Label62.TabIndex = 34
        Me.Label62.Text = "d64out_TDP_Direction"
        '
        'D651
        '
        Me.D651.Location = New System.Drawing.Point(6, 79)
        Me.D651.Name = "D651"
        Me.D651.Size = New System.Drawing.Size(187, 20)
        Me.D651.SySimTooltip = "d65:OutputTextBox"
        Me.D651.TabIndex = 33
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(3, 16)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(104, 13)
        Me.Label61.TabIndex = 32
        Me.Label61.Text = "d64out_TDP_Status"
        '
        'D641
        '
        Me.D641.Location = New System.Drawing.Point(6, 32)
        Me.D641.Name = "D641"
        Me.D641.Size = New System.Drawing.Size(187, 20)
        Me.D641.SySimTooltip = "d64:OutputTextBox"
        Me.D641.TabIndex = 0
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.GroupBox37)
        Me.TabPage10.Controls.Add(Me.GroupBox40)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(556, 665)
        Me.TabPage10.TabIndex = 3
        Me.TabPage10.Text = "Generic"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'GroupBox37
        '
        Me.GroupBox37.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox37.Controls.Add(Me.Label17)
        Me.GroupBox37.Controls.Add(Me.Gen_D60N1)
        Me.GroupBox37.Controls.Add(Me.Gen_D50N1)
        Me.GroupBox37.Controls.Add(Me.GroupBox38)
        Me.GroupBox37.Controls.Add(Me.GroupBox39)
        Me.GroupBox37.Controls.Add(Me.Label102)
        Me.GroupBox37.Location = New System.Drawing.Point(274, 4)
        Me.GroupBox37.Name = "GroupBox37"
        Me.GroupBox37.Size = New System.Drawing.Size(268, 547)
        Me.GroupBox37.TabIndex = 41
        Me.GroupBox37.TabStop = False
        Me.GroupBox37.Text = "Subsystem - XX EfeS (Secondary)"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 505)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(139, 13)
        Me.Label17.TabIndex = 61
        Me.Label17.Text = "d60out_PDI_Close_Reason"
        '
        'Gen_D60N1
        '
        Me.Gen_D60N1.Location = New System.Drawing.Point(12, 521)
        Me.Gen_D60N1.Name = "Gen_D60N1"
        Me.Gen_D60N1.Size = New System.Drawing.Size(243, 20)
        Me.Gen_D60N1.SySimTooltip = "Gen_D60N:OutputTextBox"
        Me.Gen_D60N1.TabIndex = 42
        '
        'Gen_D50N1
        '
        Me.Gen_D50N1.Location = New System.Drawing.Point(12, 34)
        Me.Gen_D50N1.Name = "Gen_D50N1"
        Me.Gen_D50N1.Size = New System.Drawing.Size(243, 20)
        Me.Gen_D50N1.SySimTooltip = "Gen_D50N:OutputTextBox"
        Me.Gen_D50N1.TabIndex = 41
        '
        'GroupBox38
        '
        Me.GroupBox38.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox38.Controls.Add(Me.Gen_d521)
        Me.GroupBox38.Controls.Add(Me.Gen_d511)
        Me.GroupBox38.Controls.Add(Me.Label98)
        Me.GroupBox38.Controls.Add(Me.Label99)
        Me.GroupBox38.Controls.Add(Me.Label100)
        Me.GroupBox38.Location = New System.Drawing.Point(6, 348)
        Me.GroupBox38.Name = "GroupBox38"
        Me.GroupBox38.Size = New System.Drawing.Size(255, 147)
        Me.GroupBox38.TabIndex = 40
        Me.GroupBox38.TabStop = False
        Me.GroupBox38.Text = "Internal System State"
        '
        'Gen_d521
        '
        Me.Gen_d521.Location = New System.Drawing.Point(6, 96)
        Me.Gen_d521.Name = "Gen_d521"
        Me.Gen_d521.Size = New System.Drawing.Size(243, 20)
        Me.Gen_d521.SySimTooltip = "Gen_d52:OutputTextBox"
        Me.Gen_d521.TabIndex = 60
        '
        'Gen_d511
        '
        Me.Gen_d511.Location = New System.Drawing.Point(6, 40)
        Me.Gen_d511.Name = "Gen_d511"
        Me.Gen_d511.Size = New System.Drawing.Size(243, 20)
        Me.Gen_d511.SySimTooltip = "Gen_d51:OutputTextBox"
        Me.Gen_d511.TabIndex = 42
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Location = New System.Drawing.Point(6, 124)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(130, 13)
        Me.Label98.TabIndex = 59
        Me.Label98.Text = "Substate of INITIALISING"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(9, 80)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(165, 13)
        Me.Label99.TabIndex = 56
        Me.Label99.Text = "d52out_EST_EfeS_init_SubState"
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Location = New System.Drawing.Point(9, 24)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(129, 13)
        Me.Label100.TabIndex = 51
        Me.Label100.Text = "D51out_EST_EfeS_State"
        '
        'GroupBox39
        '
        Me.GroupBox39.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox39.Controls.Add(Me.Gen_T12N1)
        Me.GroupBox39.Controls.Add(Me.Label101)
        Me.GroupBox39.Location = New System.Drawing.Point(5, 65)
        Me.GroupBox39.Name = "GroupBox39"
        Me.GroupBox39.Size = New System.Drawing.Size(255, 95)
        Me.GroupBox39.TabIndex = 21
        Me.GroupBox39.TabStop = False
        Me.GroupBox39.Text = "SCP (SAP_SubS_XX_SCP)"
        '
        'Gen_T12N1
        '
        Me.Gen_T12N1.BackColor = System.Drawing.Color.DarkGray
        Me.Gen_T12N1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Gen_T12N1.Location = New System.Drawing.Point(13, 52)
        Me.Gen_T12N1.Name = "Gen_T12N1"
        Me.Gen_T12N1.Size = New System.Drawing.Size(30, 30)
        Me.Gen_T12N1.SySimTooltip = "Gen_T12N:PulseIndicator"
        Me.Gen_T12N1.TabIndex = 41
        Me.Gen_T12N1.TabStop = False
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Location = New System.Drawing.Point(46, 61)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(181, 13)
        Me.Label101.TabIndex = 34
        Me.Label101.Text = "T12out_Terminate_SCP_Connection"
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Location = New System.Drawing.Point(9, 18)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(155, 13)
        Me.Label102.TabIndex = 34
        Me.Label102.Text = "d50out_PDI_Connection_State"
        '
        'GroupBox40
        '
        Me.GroupBox40.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox40.Controls.Add(Me.Gen_d501)
        Me.GroupBox40.Controls.Add(Me.GroupBox41)
        Me.GroupBox40.Controls.Add(Me.Label105)
        Me.GroupBox40.Controls.Add(Me.GroupBox42)
        Me.GroupBox40.Location = New System.Drawing.Point(0, 4)
        Me.GroupBox40.Name = "GroupBox40"
        Me.GroupBox40.Size = New System.Drawing.Size(268, 547)
        Me.GroupBox40.TabIndex = 40
        Me.GroupBox40.TabStop = False
        Me.GroupBox40.Text = "Subsystem - Electronic Interlocking (Primary)"
        '
        'Gen_d501
        '
        Me.Gen_d501.Location = New System.Drawing.Point(7, 34)
        Me.Gen_d501.Name = "Gen_d501"
        Me.Gen_d501.Size = New System.Drawing.Size(254, 20)
        Me.Gen_d501.SySimTooltip = "Gen_d50:OutputTextBox"
        Me.Gen_d501.TabIndex = 58
        '
        'GroupBox41
        '
        Me.GroupBox41.Controls.Add(Me.Gen_D601)
        Me.GroupBox41.Controls.Add(Me.Gen_T461)
        Me.GroupBox41.Controls.Add(Me.Label103)
        Me.GroupBox41.Controls.Add(Me.Label104)
        Me.GroupBox41.Location = New System.Drawing.Point(6, 358)
        Me.GroupBox41.Name = "GroupBox41"
        Me.GroupBox41.Size = New System.Drawing.Size(255, 106)
        Me.GroupBox41.TabIndex = 57
        Me.GroupBox41.TabStop = False
        Me.GroupBox41.Text = "Internal State (S_SCI_EfeS_Prim)"
        '
        'Gen_D601
        '
        Me.Gen_D601.Location = New System.Drawing.Point(11, 70)
        Me.Gen_D601.Name = "Gen_D601"
        Me.Gen_D601.Size = New System.Drawing.Size(120, 20)
        Me.Gen_D601.SySimTooltip = "Gen_D60:OutputTextBox"
        Me.Gen_D601.TabIndex = 42
        '
        'Gen_T461
        '
        Me.Gen_T461.BackColor = System.Drawing.Color.DarkGray
        Me.Gen_T461.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Gen_T461.Location = New System.Drawing.Point(11, 27)
        Me.Gen_T461.Name = "Gen_T461"
        Me.Gen_T461.Size = New System.Drawing.Size(30, 30)
        Me.Gen_T461.SySimTooltip = "Gen_T46:PulseIndicator"
        Me.Gen_T461.TabIndex = 60
        Me.Gen_T461.TabStop = False
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Location = New System.Drawing.Point(137, 68)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(112, 26)
        Me.Label103.TabIndex = 59
        Me.Label103.Text = "D60out_PDI_" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Impermissible_Re" &
    "ason"
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Location = New System.Drawing.Point(47, 33)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(209, 13)
        Me.Label104.TabIndex = 57
        Me.Label104.Text = "T46out_Con_Other_PDI_Version_Request"
        '
        'Label105
        '
        Me.Label105.AutoSize = True
        Me.Label105.Location = New System.Drawing.Point(9, 18)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(155, 13)
        Me.Label105.TabIndex = 53
        Me.Label105.Text = "d50out_PDI_Connection_State"
        '
        'GroupBox42
        '
        Me.GroupBox42.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox42.Controls.Add(Me.Gen_T12N2)
        Me.GroupBox42.Controls.Add(Me.Gen_T61)
        Me.GroupBox42.Controls.Add(Me.Label106)
        Me.GroupBox42.Controls.Add(Me.Label107)
        Me.GroupBox42.Location = New System.Drawing.Point(6, 65)
        Me.GroupBox42.Name = "GroupBox42"
        Me.GroupBox42.Size = New System.Drawing.Size(256, 95)
        Me.GroupBox42.TabIndex = 20
        Me.GroupBox42.TabStop = False
        Me.GroupBox42.Text = "SCP (SAP_SubS_EIL_SCP)"
        '
        'Gen_T12N2
        '
        Me.Gen_T12N2.BackColor = System.Drawing.Color.DarkGray
        Me.Gen_T12N2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Gen_T12N2.Location = New System.Drawing.Point(8, 52)
        Me.Gen_T12N2.Name = "Gen_T12N2"
        Me.Gen_T12N2.Size = New System.Drawing.Size(30, 30)
        Me.Gen_T12N2.SySimTooltip = "Gen_T12:PulseIndicator"
        Me.Gen_T12N2.TabIndex = 59
        Me.Gen_T12N2.TabStop = False
        '
        'Gen_T61
        '
        Me.Gen_T61.BackColor = System.Drawing.Color.DarkGray
        Me.Gen_T61.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Gen_T61.Location = New System.Drawing.Point(8, 16)
        Me.Gen_T61.Name = "Gen_T61"
        Me.Gen_T61.Size = New System.Drawing.Size(30, 30)
        Me.Gen_T61.SySimTooltip = "Gen_T6:PulseIndicator"
        Me.Gen_T61.TabIndex = 59
        Me.Gen_T61.TabStop = False
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Location = New System.Drawing.Point(44, 61)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(166, 13)
        Me.Label106.TabIndex = 34
        Me.Label106.Text = "T12_Terminate_SCP_Connection"
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Location = New System.Drawing.Point(44, 25)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(155, 13)
        Me.Label107.TabIndex = 45
        Me.Label107.Text = "T6_Establish_SCP_Connection"
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.TextBox1)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(556, 665)
        Me.TabPage8.TabIndex = 2
        Me.TabPage8.Text = "GUI Version"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(3, 4)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(533, 84)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.Text = "Subsystem - Train Detection System" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Iteration: 6 (BL4 R3" &
    ")" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Model version: 26" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Date of deliver" &
    "y: 27.03.2024"
        '
        'SySimControlBar_SubS_TDS1
        '
        Me.SySimControlBar_SubS_TDS1.BackColor = System.Drawing.SystemColors.ControlText
        Me.SySimControlBar_SubS_TDS1.Location = New System.Drawing.Point(487, 741)
        Me.SySimControlBar_SubS_TDS1.Name = "SySimControlBar_SubS_TDS1"
        Me.SySimControlBar_SubS_TDS1.Size = New System.Drawing.Size(295, 41)
        Me.SySimControlBar_SubS_TDS1.TabIndex = 2
        '
        'GroupBox43
        '
        Me.GroupBox43.Controls.Add(Me.Label13)
        Me.GroupBox43.Controls.Add(Me.D50n1)
        Me.GroupBox43.Location = New System.Drawing.Point(6, 336)
        Me.GroupBox43.Name = "GroupBox43"
        Me.GroupBox43.Size = New System.Drawing.Size(600, 73)
        Me.GroupBox43.TabIndex = 2
        Me.GroupBox43.TabStop = False
        Me.GroupBox43.Text = "Configuration for TVPS 2 (Track Circuit)"
        '
        'D50n1
        '
        Me.D50n1.Location = New System.Drawing.Point(6, 19)
        Me.D50n1.Maximum = 1
        Me.D50n1.Name = "D50n1"
        Me.D50n1.Size = New System.Drawing.Size(40, 45)
        Me.D50n1.SySimTooltip = "D50n:BoolSlider"
        Me.D50n1.TabIndex = 0
        Me.D50n1.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(52, 35)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(119, 13)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "D50in_Con_POM_used"
        '
        'Gen_D31
        '
        Me.Gen_D31.Location = New System.Drawing.Point(6, 45)
        Me.Gen_D31.Name = "Gen_D31"
        Me.Gen_D31.Size = New System.Drawing.Size(50, 20)
        Me.Gen_D31.SySimTooltip = "Gen_D3:InputTextBox"
        Me.Gen_D31.TabIndex = 54
        Me.Gen_D31.Text = "1"
        '
        'Gen_D41
        '
        Me.Gen_D41.Location = New System.Drawing.Point(6, 71)
        Me.Gen_D41.Name = "Gen_D41"
        Me.Gen_D41.Size = New System.Drawing.Size(50, 20)
        Me.Gen_D41.SySimTooltip = "Gen_D4:InputTextBox"
        Me.Gen_D41.TabIndex = 54
        Me.Gen_D41.Text = "123"
        '
        'Gen_T201
        '
        Me.Gen_T201.Location = New System.Drawing.Point(6, 17)
        Me.Gen_T201.Name = "Gen_T201"
        Me.Gen_T201.Size = New System.Drawing.Size(50, 23)
        Me.Gen_T201.SySimTooltip = "Gen_T20:PulseButton"
        Me.Gen_T201.TabIndex = 54
        Me.Gen_T201.Text = "T20"
        Me.Gen_T201.UseVisualStyleBackColor = True
        '
        'Gen_T211
        '
        Me.Gen_T211.Location = New System.Drawing.Point(6, 41)
        Me.Gen_T211.Name = "Gen_T211"
        Me.Gen_T211.Size = New System.Drawing.Size(50, 23)
        Me.Gen_T211.SySimTooltip = "Gen_T21:PulseButton"
        Me.Gen_T211.TabIndex = 54
        Me.Gen_T211.Text = "T21"
        Me.Gen_T211.UseVisualStyleBackColor = True
        '
        'Gen_T221
        '
        Me.Gen_T221.Location = New System.Drawing.Point(6, 66)
        Me.Gen_T221.Name = "Gen_T221"
        Me.Gen_T221.Size = New System.Drawing.Size(50, 23)
        Me.Gen_T221.SySimTooltip = "Gen_T22:PulseButton"
        Me.Gen_T221.TabIndex = 54
        Me.Gen_T221.Text = "T22"
        Me.Gen_T221.UseVisualStyleBackColor = True
        '
        'Gen_T51
        '
        Me.Gen_T51.Location = New System.Drawing.Point(12, 19)
        Me.Gen_T51.Name = "Gen_T51"
        Me.Gen_T51.Size = New System.Drawing.Size(50, 23)
        Me.Gen_T51.SySimTooltip = "Gen_T5:PulseButton"
        Me.Gen_T51.TabIndex = 54
        Me.Gen_T51.Text = "T5"
        Me.Gen_T51.UseVisualStyleBackColor = True
        '
        'SubS_TDSForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.BackColor = System.Drawing.SystemColors.ControlText
        Me.ClientSize = New System.Drawing.Size(1233, 794)
        Me.Controls.Add(Me.SySimControlBar_SubS_TDS1)
        Me.Controls.Add(Me.GroupBox16)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "SubS_TDSForm"
        Me.Text = "SubS_TDS by PTC Integrity Modeler SySim"
        Me.GroupBox1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.D561, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.D211, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D201, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D221, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D251, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D241, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D231, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.D261, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.D32_AC1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        CType(Me.D491, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D32_TC1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        CType(Me.D481, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        CType(Me.D631, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox26.PerformLayout()
        CType(Me.Gen_D201, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.GroupBox29.ResumeLayout(False)
        Me.GroupBox29.PerformLayout()
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox30.PerformLayout()
        CType(Me.Gen_D391, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox31.ResumeLayout(False)
        Me.GroupBox32.ResumeLayout(False)
        Me.GroupBox32.PerformLayout()
        Me.GroupBox33.ResumeLayout(False)
        Me.GroupBox33.PerformLayout()
        Me.GroupBox34.ResumeLayout(False)
        Me.GroupBox34.PerformLayout()
        Me.GroupBox36.ResumeLayout(False)
        Me.GroupBox36.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.TDP.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        CType(Me.T361, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        CType(Me.T661, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D661, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        CType(Me.T841, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T831, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T821, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        CType(Me.T751, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.D761, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        CType(Me.T641, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        Me.GroupBox37.ResumeLayout(False)
        Me.GroupBox37.PerformLayout()
        Me.GroupBox38.ResumeLayout(False)
        Me.GroupBox38.PerformLayout()
        Me.GroupBox39.ResumeLayout(False)
        Me.GroupBox39.PerformLayout()
        CType(Me.Gen_T12N1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox40.ResumeLayout(False)
        Me.GroupBox40.PerformLayout()
        Me.GroupBox41.ResumeLayout(False)
        Me.GroupBox41.PerformLayout()
        CType(Me.Gen_T461, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox42.ResumeLayout(False)
        Me.GroupBox42.PerformLayout()
        CType(Me.Gen_T12N2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Gen_T61, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.GroupBox43.ResumeLayout(False)
        Me.GroupBox43.PerformLayout()
        CType(Me.D50n1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
