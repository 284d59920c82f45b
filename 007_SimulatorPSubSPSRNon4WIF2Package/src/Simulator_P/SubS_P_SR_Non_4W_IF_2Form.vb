Imports Simulator_P.SubS_P_SR_Non_4W_IF_2Package
Namespace Global.Simulator_P
Partial Public Class SubS_P_SR_Non_4W_IF_2Form
    Inherits PredefinedControls.OFormBase

    Private TheToolTip As System.Windows.Forms.ToolTip
    Private SimMaster As SubS_P_SR_Non_4W_IF_2Package.SubS_P_SR_Non_4W_IF_2SimMaster
    ' The Drive_Stop lamps the point machine cores bind to.
    Friend WithEvents Stop_PM11 As SubS_P_SR_Non_4W_IF_2Package.Stop_PM1
    Friend WithEvents Stop_PM1n1 As SubS_P_SR_Non_4W_IF_2Package.Stop_PM1n
    Friend WithEvents Stop_PM21 As SubS_P_SR_Non_4W_IF_2Package.Stop_PM2
    Friend WithEvents Stop_PM2n1 As SubS_P_SR_Non_4W_IF_2Package.Stop_PM2n

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' list throws.
        Try
            ' When disposing is False, only the base call runs, and the component container is
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.In_EST_T11 = New SubS_P_SR_Non_4W_IF_2Package.In_EST_T1()
        Me.In_EST_T21 = New SubS_P_SR_Non_4W_IF_2Package.In_EST_T2()
        Me.In_EST_T31 = New SubS_P_SR_Non_4W_IF_2Package.In_EST_T3()
        Me.In_EST_T41 = New SubS_P_SR_Non_4W_IF_2Package.In_EST_T4()
        Me.In_EST_T51 = New SubS_P_SR_Non_4W_IF_2Package.In_EST_T5()
        Me.In_EST_T71 = New SubS_P_SR_Non_4W_IF_2Package.In_EST_T7()
        Me.In_EST_D201 = New SubS_P_SR_Non_4W_IF_2Package.In_EST_D20()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.In_EST_D211 = New SubS_P_SR_Non_4W_IF_2Package.In_EST_D21()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Out_EST_d511 = New SubS_P_SR_Non_4W_IF_2Package.Out_EST_d51()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Out_EST_d521 = New SubS_P_SR_Non_4W_IF_2Package.Out_EST_d52()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.In_SMI_T71 = New SubS_P_SR_Non_4W_IF_2Package.In_SMI_T7()
        Me.In_SMI_T81 = New SubS_P_SR_Non_4W_IF_2Package.In_SMI_T8()
        Me.In_SMI_T91 = New SubS_P_SR_Non_4W_IF_2Package.In_SMI_T9()
        Me.In_SMI_T101 = New SubS_P_SR_Non_4W_IF_2Package.In_SMI_T10()
        Me.HilfStatus_Update_Completed1 = New SubS_P_SR_Non_4W_IF_2Package.HilfStatus_Update_Completed()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.In_S_SCI_D21 = New SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_D2()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.In_S_SCI_D31 = New SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_D3()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.In_S_SCI_D41 = New SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_D4()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.In_S_SCI_D391 = New SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_D39()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.In_S_SCI_T491 = New SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_T49()
        Me.In_S_SCI_T481 = New SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_T48()
        Me.In_S_SCI_T441 = New SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_T44()
        Me.In_S_SCI_T451 = New SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_T45()
        Me.In_S_SCI_T471 = New SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_T47()
        Me.In_S_SCI_T201 = New SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_T20()
        Me.In_S_SCI_T211 = New SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_T21()
        Me.In_S_SCI_T221 = New SubS_P_SR_Non_4W_IF_2Package.In_S_SCI_T22()
        Me.Out_S_SCI_d501 = New SubS_P_SR_Non_4W_IF_2Package.Out_S_SCI_d50()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Out_S_SCI_D601 = New SubS_P_SR_Non_4W_IF_2Package.Out_S_SCI_D60()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Out_S_SCI_T61 = New SubS_P_SR_Non_4W_IF_2Package.Out_S_SCI_T6()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Out_S_SCI_T62 = New SubS_P_SR_Non_4W_IF_2Package.Out_S_SCI_T46()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Out_S_SCI_T121 = New SubS_P_SR_Non_4W_IF_2Package.Out_S_SCI_T12()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.In_SCI_D31 = New SubS_P_SR_Non_4W_IF_2Package.In_SCI_D3()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.In_SCI_D41 = New SubS_P_SR_Non_4W_IF_2Package.In_SCI_D4()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.In_SCI_T51 = New SubS_P_SR_Non_4W_IF_2Package.In_SCI_T5()
        Me.In_SCI_T101 = New SubS_P_SR_Non_4W_IF_2Package.In_SCI_T10()
        Me.In_SCI_T201 = New SubS_P_SR_Non_4W_IF_2Package.In_SCI_T20()
        Me.In_SCI_T211 = New SubS_P_SR_Non_4W_IF_2Package.In_SCI_T21()
        Me.In_SCI_T221 = New SubS_P_SR_Non_4W_IF_2Package.In_SCI_T22()
        Me.Out_SCI_d501 = New SubS_P_SR_Non_4W_IF_2Package.Out_SCI_d50()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Out_SCI_d601 = New SubS_P_SR_Non_4W_IF_2Package.Out_SCI_d60()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Out_SCI_T121 = New SubS_P_SR_Non_4W_IF_2Package.Out_SCI_T12()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.PM1n_Active1 = New SubS_P_SR_Non_4W_IF_2Package.PM1n_Active()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.PM2_Active1 = New SubS_P_SR_Non_4W_IF_2Package.PM2_Active()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.PM2n_Active1 = New SubS_P_SR_Non_4W_IF_2Package.PM2n_Active()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.In_BL_2_2_d441 = New SubS_P_SR_Non_4W_IF_2Package.In_BL_2_2_d44()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.In_Bl_2_3_d441 = New SubS_P_SR_Non_4W_IF_2Package.In_Bl_2_3_d44()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.In_BL_2_4_d441 = New SubS_P_SR_Non_4W_IF_2Package.In_BL_2_4_d44()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Con_Individual_Drive1 = New SubS_P_SR_Non_4W_IF_2Package.Con_Individual_Drive()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.In_Bl2_d291 = New SubS_P_SR_Non_4W_IF_2Package.In_Bl2_d29()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.In_Bl3_d141 = New SubS_P_SR_Non_4W_IF_2Package.In_Bl3_d14()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.DxXin_Con_Observe_Ability_To_Move1 = New SubS_P_SR_Non_4W_IF_2Package.DXXin_Con_Observe_Ability_To_Move()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.In_Bl2_d281 = New SubS_P_SR_Non_4W_IF_2Package.In_Bl2_d28()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.In_Bl3_d10_PM11 = New SubS_P_SR_Non_4W_IF_2Package.In_Bl3_d10_PM1()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.In_Bl3_d10_PM1n1 = New SubS_P_SR_Non_4W_IF_2Package.In_Bl3_d10_PM1n()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.In_Bl3_d10_PM21 = New SubS_P_SR_Non_4W_IF_2Package.In_Bl3_d10_PM2()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.In_Bl3_d10_PM2n1 = New SubS_P_SR_Non_4W_IF_2Package.In_Bl3_d10_PM2n()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.In_Bl5_d19_PM11 = New SubS_P_SR_Non_4W_IF_2Package.In_Bl5_d19_PM1()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.In_Bl5_d19_PM1n1 = New SubS_P_SR_Non_4W_IF_2Package.In_Bl5_d19_PM1n()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.In_Bl5_d19_PM21 = New SubS_P_SR_Non_4W_IF_2Package.In_Bl5_d19_PM2()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.In_Bl5_d19_PM2n1 = New SubS_P_SR_Non_4W_IF_2Package.In_Bl5_d19_PM2n()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.In_BL5_d181 = New SubS_P_SR_Non_4W_IF_2Package.In_BL5_d18()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.T30in_Movement_Failed1 = New SubS_P_SR_Non_4W_IF_2Package.t30in_Movement_Failed()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Out_Bl2_1_d211 = New SubS_P_SR_Non_4W_IF_2Package.Out_Bl2_1_d21()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Out_Bl2_1_d221 = New SubS_P_SR_Non_4W_IF_2Package.Out_Bl2_1_d22()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Stop_PM11 = New SubS_P_SR_Non_4W_IF_2Package.Stop_PM1()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Out_Bl2_2_d211 = New SubS_P_SR_Non_4W_IF_2Package.Out_Bl2_2_d21()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Out_Bl2_2_d221 = New SubS_P_SR_Non_4W_IF_2Package.Out_Bl2_2_d22()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Stop_PM1n1 = New SubS_P_SR_Non_4W_IF_2Package.Stop_PM1n()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Out_Bl2_3_d211 = New SubS_P_SR_Non_4W_IF_2Package.Out_Bl2_3_d21()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Out_Bl2_3_d221 = New SubS_P_SR_Non_4W_IF_2Package.Out_Bl2_3_d22()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Stop_PM21 = New SubS_P_SR_Non_4W_IF_2Package.Stop_PM2()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Out_Bl2_4_d211 = New SubS_P_SR_Non_4W_IF_2Package.Out_Bl2_4_d21()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Out_Bl2_4_d221 = New SubS_P_SR_Non_4W_IF_2Package.Out_Bl2_4_d22()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Stop_PM2n1 = New SubS_P_SR_Non_4W_IF_2Package.Stop_PM2n()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.In_Bl7_d301 = New SubS_P_SR_Non_4W_IF_2Package.In_Bl7_d30()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.In_Bl7_t301 = New SubS_P_SR_Non_4W_IF_2Package.In_Bl7_t30()
        Me.Out_Bl7_d321 = New SubS_P_SR_Non_4W_IF_2Package.Out_Bl7_d32()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Out_Bl7_t321 = New SubS_P_SR_Non_4W_IF_2Package.Out_Bl7_t32()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Out_Bl7_d331 = New SubS_P_SR_Non_4W_IF_2Package.Out_Bl7_d33()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Out_Bl7_t331 = New SubS_P_SR_Non_4W_IF_2Package.Out_Bl7_t33()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Out_Bl7_d311 = New SubS_P_SR_Non_4W_IF_2Package.Out_Bl7_d31()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.SySimControlBar_SubS_P_SR_Non_4W_IF_21 = New SubS_P_SR_Non_4W_IF_2Package.SySimControlBar_SubS_P_SR_Non_4W_IF_2()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.SuspendLayout()
        '
        'In_EST_T11
        '
        Me.In_EST_T11.Location = New System.Drawing.Point(10, 20)
        Me.In_EST_T11.Text = "T1 Power On Detected"
        Me.In_EST_T11.UseVisualStyleBackColor = True
        Me.In_EST_T11.Name = "In_EST_T11"
        Me.In_EST_T11.Size = New System.Drawing.Size(230, 24)
        Me.In_EST_T11.TabIndex = 0
        '
        'In_EST_T21
        '
        Me.In_EST_T21.Location = New System.Drawing.Point(10, 48)
        Me.In_EST_T21.Text = "T2 Power Off Detected"
        Me.In_EST_T21.UseVisualStyleBackColor = True
        Me.In_EST_T21.Name = "In_EST_T21"
        Me.In_EST_T21.Size = New System.Drawing.Size(230, 24)
        Me.In_EST_T21.TabIndex = 1
        '
        'In_EST_T31
        '
        Me.In_EST_T31.Location = New System.Drawing.Point(10, 76)
        Me.In_EST_T31.Text = "T3 Reset"
        Me.In_EST_T31.UseVisualStyleBackColor = True
        Me.In_EST_T31.Name = "In_EST_T31"
        Me.In_EST_T31.Size = New System.Drawing.Size(230, 24)
        Me.In_EST_T31.TabIndex = 2
        '
        'In_EST_T41
        '
        Me.In_EST_T41.Location = New System.Drawing.Point(10, 104)
        Me.In_EST_T41.Text = "T4 Booted"
        Me.In_EST_T41.UseVisualStyleBackColor = True
        Me.In_EST_T41.Name = "In_EST_T41"
        Me.In_EST_T41.Size = New System.Drawing.Size(230, 24)
        Me.In_EST_T41.TabIndex = 3
        '
        'In_EST_T51
        '
        Me.In_EST_T51.Location = New System.Drawing.Point(10, 132)
        Me.In_EST_T51.Text = "T5 SIL Not Fulfilled"
        Me.In_EST_T51.UseVisualStyleBackColor = True
        Me.In_EST_T51.Name = "In_EST_T51"
        Me.In_EST_T51.Size = New System.Drawing.Size(230, 24)
        Me.In_EST_T51.TabIndex = 4
        '
        'In_EST_T71
        '
        Me.In_EST_T71.Location = New System.Drawing.Point(10, 160)
        Me.In_EST_T71.Text = "T7 Invalid Or Missing Basic Data"
        Me.In_EST_T71.UseVisualStyleBackColor = True
        Me.In_EST_T71.Name = "In_EST_T71"
        Me.In_EST_T71.Size = New System.Drawing.Size(230, 24)
        Me.In_EST_T71.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 191)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(230, 18)
        Me.Label1.Text = "D20 Con MDM Used"
        '
        'In_EST_D201
        '
        Me.In_EST_D201.Location = New System.Drawing.Point(250, 188)
        Me.In_EST_D201.Name = "In_EST_D201"
        Me.In_EST_D201.Size = New System.Drawing.Size(60, 30)
        Me.In_EST_D201.TabIndex = 6
        Me.In_EST_D201.Maximum = 1
        Me.In_EST_D201.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 223)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(230, 18)
        Me.Label2.Text = "D21 Con tmax No Maintenance [ms]"
        '
        'In_EST_D211
        '
        Me.In_EST_D211.Location = New System.Drawing.Point(250, 220)
        Me.In_EST_D211.Name = "In_EST_D211"
        Me.In_EST_D211.Size = New System.Drawing.Size(100, 20)
        Me.In_EST_D211.TabIndex = 7
        Me.In_EST_D211.Text = "10000"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.In_EST_T11)
        Me.GroupBox1.Controls.Add(Me.In_EST_T21)
        Me.GroupBox1.Controls.Add(Me.In_EST_T31)
        Me.GroupBox1.Controls.Add(Me.In_EST_T41)
        Me.GroupBox1.Controls.Add(Me.In_EST_T51)
        Me.GroupBox1.Controls.Add(Me.In_EST_T71)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.In_EST_D201)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.In_EST_D211)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(500, 256)
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "EST inputs"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(230, 18)
        Me.Label3.Text = "d51 EST EfeS State"
        '
        'Out_EST_d511
        '
        Me.Out_EST_d511.Location = New System.Drawing.Point(250, 20)
        Me.Out_EST_d511.Name = "Out_EST_d511"
        Me.Out_EST_d511.Size = New System.Drawing.Size(220, 20)
        Me.Out_EST_d511.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 51)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(230, 18)
        Me.Label4.Text = "d52 EST EfeS init SubState"
        '
        'Out_EST_d521
        '
        Me.Out_EST_d521.Location = New System.Drawing.Point(250, 48)
        Me.Out_EST_d521.Name = "Out_EST_d521"
        Me.Out_EST_d521.Size = New System.Drawing.Size(220, 20)
        Me.Out_EST_d521.TabIndex = 9
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Out_EST_d511)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Out_EST_d521)
        Me.GroupBox2.Location = New System.Drawing.Point(518, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(500, 84)
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "EST state"
        '
        'In_SMI_T71
        '
        Me.In_SMI_T71.Location = New System.Drawing.Point(10, 20)
        Me.In_SMI_T71.Text = "T7 Finished Data Update"
        Me.In_SMI_T71.UseVisualStyleBackColor = True
        Me.In_SMI_T71.Name = "In_SMI_T71"
        Me.In_SMI_T71.Size = New System.Drawing.Size(230, 24)
        Me.In_SMI_T71.TabIndex = 10
        '
        'In_SMI_T81
        '
        Me.In_SMI_T81.Location = New System.Drawing.Point(10, 48)
        Me.In_SMI_T81.Text = "T8 MDM Maintenance Commanded"
        Me.In_SMI_T81.UseVisualStyleBackColor = True
        Me.In_SMI_T81.Name = "In_SMI_T81"
        Me.In_SMI_T81.Size = New System.Drawing.Size(230, 24)
        Me.In_SMI_T81.TabIndex = 11
        '
        'In_SMI_T91
        '
        Me.In_SMI_T91.Location = New System.Drawing.Point(10, 76)
        Me.In_SMI_T91.Text = "T9 MDM Reboot Required"
        Me.In_SMI_T91.UseVisualStyleBackColor = True
        Me.In_SMI_T91.Name = "In_SMI_T91"
        Me.In_SMI_T91.Size = New System.Drawing.Size(230, 24)
        Me.In_SMI_T91.TabIndex = 12
        '
        'In_SMI_T101
        '
        Me.In_SMI_T101.Location = New System.Drawing.Point(10, 104)
        Me.In_SMI_T101.Text = "T10 MDM Triggered Reset"
        Me.In_SMI_T101.UseVisualStyleBackColor = True
        Me.In_SMI_T101.Name = "In_SMI_T101"
        Me.In_SMI_T101.Size = New System.Drawing.Size(230, 24)
        Me.In_SMI_T101.TabIndex = 13
        '
        'HilfStatus_Update_Completed1
        '
        Me.HilfStatus_Update_Completed1.Location = New System.Drawing.Point(10, 132)
        Me.HilfStatus_Update_Completed1.Text = "Status Update Completed"
        Me.HilfStatus_Update_Completed1.UseVisualStyleBackColor = True
        Me.HilfStatus_Update_Completed1.Name = "HilfStatus_Update_Completed1"
        Me.HilfStatus_Update_Completed1.Size = New System.Drawing.Size(230, 24)
        Me.HilfStatus_Update_Completed1.TabIndex = 14
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.In_SMI_T71)
        Me.GroupBox3.Controls.Add(Me.In_SMI_T81)
        Me.GroupBox3.Controls.Add(Me.In_SMI_T91)
        Me.GroupBox3.Controls.Add(Me.In_SMI_T101)
        Me.GroupBox3.Controls.Add(Me.HilfStatus_Update_Completed1)
        Me.GroupBox3.Location = New System.Drawing.Point(1028, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(500, 168)
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "SMI"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "EST and SMI"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(230, 18)
        Me.Label5.Text = "D2 Con tmax PDI Connection [ms]"
        '
        'In_S_SCI_D21
        '
        Me.In_S_SCI_D21.Location = New System.Drawing.Point(250, 20)
        Me.In_S_SCI_D21.Name = "In_S_SCI_D21"
        Me.In_S_SCI_D21.Size = New System.Drawing.Size(100, 20)
        Me.In_S_SCI_D21.TabIndex = 15
        Me.In_S_SCI_D21.Text = "20000"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(230, 18)
        Me.Label6.Text = "D3 Con PDI Version"
        '
        'In_S_SCI_D31
        '
        Me.In_S_SCI_D31.Location = New System.Drawing.Point(250, 48)
        Me.In_S_SCI_D31.Name = "In_S_SCI_D31"
        Me.In_S_SCI_D31.Size = New System.Drawing.Size(100, 20)
        Me.In_S_SCI_D31.TabIndex = 16
        Me.In_S_SCI_D31.Text = "1"
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(10, 79)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(230, 18)
        Me.Label45.Text = "D4 Con Checksum Data"
        '
        'In_S_SCI_D41
        '
        Me.In_S_SCI_D41.Location = New System.Drawing.Point(250, 76)
        Me.In_S_SCI_D41.Name = "In_S_SCI_D41"
        Me.In_S_SCI_D41.Size = New System.Drawing.Size(100, 20)
        Me.In_S_SCI_D41.TabIndex = 17
        Me.In_S_SCI_D41.Text = "1"
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(10, 107)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(230, 18)
        Me.Label46.Text = "D39 Con Last PDI Version"
        '
        'In_S_SCI_D391
        '
        Me.In_S_SCI_D391.Location = New System.Drawing.Point(250, 104)
        Me.In_S_SCI_D391.Name = "In_S_SCI_D391"
        Me.In_S_SCI_D391.Size = New System.Drawing.Size(60, 30)
        Me.In_S_SCI_D391.TabIndex = 18
        Me.In_S_SCI_D391.Maximum = 1
        Me.In_S_SCI_D391.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'In_S_SCI_T491
        '
        Me.In_S_SCI_T491.Location = New System.Drawing.Point(10, 136)
        Me.In_S_SCI_T491.Text = "T49 Enable Or Connect PDI"
        Me.In_S_SCI_T491.UseVisualStyleBackColor = True
        Me.In_S_SCI_T491.Name = "In_S_SCI_T491"
        Me.In_S_SCI_T491.Size = New System.Drawing.Size(230, 24)
        Me.In_S_SCI_T491.TabIndex = 19
        '
        'In_S_SCI_T481
        '
        Me.In_S_SCI_T481.Location = New System.Drawing.Point(10, 164)
        Me.In_S_SCI_T481.Text = "T48 Disable Or Disconnect PDI"
        Me.In_S_SCI_T481.UseVisualStyleBackColor = True
        Me.In_S_SCI_T481.Name = "In_S_SCI_T481"
        Me.In_S_SCI_T481.Size = New System.Drawing.Size(230, 24)
        Me.In_S_SCI_T481.TabIndex = 20
        '
        'In_S_SCI_T441
        '
        Me.In_S_SCI_T441.Location = New System.Drawing.Point(10, 192)
        Me.In_S_SCI_T441.Text = "T44 Initiate Maintenance"
        Me.In_S_SCI_T441.UseVisualStyleBackColor = True
        Me.In_S_SCI_T441.Name = "In_S_SCI_T441"
        Me.In_S_SCI_T441.Size = New System.Drawing.Size(230, 24)
        Me.In_S_SCI_T441.TabIndex = 21
        '
        'In_S_SCI_T451
        '
        Me.In_S_SCI_T451.Location = New System.Drawing.Point(10, 220)
        Me.In_S_SCI_T451.Text = "T45 Reset Severe Error"
        Me.In_S_SCI_T451.UseVisualStyleBackColor = True
        Me.In_S_SCI_T451.Name = "In_S_SCI_T451"
        Me.In_S_SCI_T451.Size = New System.Drawing.Size(230, 24)
        Me.In_S_SCI_T451.TabIndex = 22
        '
        'In_S_SCI_T471
        '
        Me.In_S_SCI_T471.Location = New System.Drawing.Point(10, 248)
        Me.In_S_SCI_T471.Text = "T47 Other PDI Version Available"
        Me.In_S_SCI_T471.UseVisualStyleBackColor = True
        Me.In_S_SCI_T471.Name = "In_S_SCI_T471"
        Me.In_S_SCI_T471.Size = New System.Drawing.Size(230, 24)
        Me.In_S_SCI_T471.TabIndex = 23
        '
        'In_S_SCI_T201
        '
        Me.In_S_SCI_T201.Location = New System.Drawing.Point(10, 276)
        Me.In_S_SCI_T201.Text = "T20 Protocol Error"
        Me.In_S_SCI_T201.UseVisualStyleBackColor = True
        Me.In_S_SCI_T201.Name = "In_S_SCI_T201"
        Me.In_S_SCI_T201.Size = New System.Drawing.Size(230, 24)
        Me.In_S_SCI_T201.TabIndex = 24
        '
        'In_S_SCI_T211
        '
        Me.In_S_SCI_T211.Location = New System.Drawing.Point(10, 304)
        Me.In_S_SCI_T211.Text = "T21 Formal Telegram Error"
        Me.In_S_SCI_T211.UseVisualStyleBackColor = True
        Me.In_S_SCI_T211.Name = "In_S_SCI_T211"
        Me.In_S_SCI_T211.Size = New System.Drawing.Size(230, 24)
        Me.In_S_SCI_T211.TabIndex = 25
        '
        'In_S_SCI_T221
        '
        Me.In_S_SCI_T221.Location = New System.Drawing.Point(10, 332)
        Me.In_S_SCI_T221.Text = "T22 Content Telegram Error"
        Me.In_S_SCI_T221.UseVisualStyleBackColor = True
        Me.In_S_SCI_T221.Name = "In_S_SCI_T221"
        Me.In_S_SCI_T221.Size = New System.Drawing.Size(230, 24)
        Me.In_S_SCI_T221.TabIndex = 26
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(10, 363)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(230, 18)
        Me.Label47.Text = "d50 PDI Connection State"
        '
        'Out_S_SCI_d501
        '
        Me.Out_S_SCI_d501.Location = New System.Drawing.Point(250, 360)
        Me.Out_S_SCI_d501.Name = "Out_S_SCI_d501"
        Me.Out_S_SCI_d501.Size = New System.Drawing.Size(220, 20)
        Me.Out_S_SCI_d501.TabIndex = 27
        '
        'Label71
        '
        Me.Label71.Location = New System.Drawing.Point(10, 391)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(230, 18)
        Me.Label71.Text = "d60 PDI Close Reason"
        '
        'Out_S_SCI_D601
        '
        Me.Out_S_SCI_D601.Location = New System.Drawing.Point(250, 388)
        Me.Out_S_SCI_D601.Name = "Out_S_SCI_D601"
        Me.Out_S_SCI_D601.Size = New System.Drawing.Size(220, 20)
        Me.Out_S_SCI_D601.TabIndex = 28
        '
        'Label72
        '
        Me.Label72.Location = New System.Drawing.Point(10, 419)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(230, 18)
        Me.Label72.Text = "T6 Establish SCP Connection"
        '
        'Out_S_SCI_T61
        '
        Me.Out_S_SCI_T61.Location = New System.Drawing.Point(250, 416)
        Me.Out_S_SCI_T61.Name = "Out_S_SCI_T61"
        Me.Out_S_SCI_T61.Size = New System.Drawing.Size(24, 20)
        Me.Out_S_SCI_T61.TabIndex = 29
        '
        'Label73
        '
        Me.Label73.Location = New System.Drawing.Point(10, 447)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(230, 18)
        Me.Label73.Text = "T46 Other PDI Version Request"
        '
        'Out_S_SCI_T62
        '
        Me.Out_S_SCI_T62.Location = New System.Drawing.Point(250, 444)
        Me.Out_S_SCI_T62.Name = "Out_S_SCI_T62"
        Me.Out_S_SCI_T62.Size = New System.Drawing.Size(24, 20)
        Me.Out_S_SCI_T62.TabIndex = 30
        '
        'Label74
        '
        Me.Label74.Location = New System.Drawing.Point(10, 475)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(230, 18)
        Me.Label74.Text = "T12 Terminate SCP Connection"
        '
        'Out_S_SCI_T121
        '
        Me.Out_S_SCI_T121.Location = New System.Drawing.Point(250, 472)
        Me.Out_S_SCI_T121.Name = "Out_S_SCI_T121"
        Me.Out_S_SCI_T121.Size = New System.Drawing.Size(24, 20)
        Me.Out_S_SCI_T121.TabIndex = 31
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.In_S_SCI_D21)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.In_S_SCI_D31)
        Me.GroupBox4.Controls.Add(Me.Label45)
        Me.GroupBox4.Controls.Add(Me.In_S_SCI_D41)
        Me.GroupBox4.Controls.Add(Me.Label46)
        Me.GroupBox4.Controls.Add(Me.In_S_SCI_D391)
        Me.GroupBox4.Controls.Add(Me.In_S_SCI_T491)
        Me.GroupBox4.Controls.Add(Me.In_S_SCI_T481)
        Me.GroupBox4.Controls.Add(Me.In_S_SCI_T441)
        Me.GroupBox4.Controls.Add(Me.In_S_SCI_T451)
        Me.GroupBox4.Controls.Add(Me.In_S_SCI_T471)
        Me.GroupBox4.Controls.Add(Me.In_S_SCI_T201)
        Me.GroupBox4.Controls.Add(Me.In_S_SCI_T211)
        Me.GroupBox4.Controls.Add(Me.In_S_SCI_T221)
        Me.GroupBox4.Controls.Add(Me.Label47)
        Me.GroupBox4.Controls.Add(Me.Out_S_SCI_d501)
        Me.GroupBox4.Controls.Add(Me.Label71)
        Me.GroupBox4.Controls.Add(Me.Out_S_SCI_D601)
        Me.GroupBox4.Controls.Add(Me.Label72)
        Me.GroupBox4.Controls.Add(Me.Out_S_SCI_T61)
        Me.GroupBox4.Controls.Add(Me.Label73)
        Me.GroupBox4.Controls.Add(Me.Out_S_SCI_T62)
        Me.GroupBox4.Controls.Add(Me.Label74)
        Me.GroupBox4.Controls.Add(Me.Out_S_SCI_T121)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(500, 508)
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Interlocking (S_SCI, primary)"
        '
        'Label75
        '
        Me.Label75.Location = New System.Drawing.Point(10, 23)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(230, 18)
        Me.Label75.Text = "D3 Con PDI Version"
        '
        'In_SCI_D31
        '
        Me.In_SCI_D31.Location = New System.Drawing.Point(250, 20)
        Me.In_SCI_D31.Name = "In_SCI_D31"
        Me.In_SCI_D31.Size = New System.Drawing.Size(100, 20)
        Me.In_SCI_D31.TabIndex = 32
        Me.In_SCI_D31.Text = "1"
        '
        'Label76
        '
        Me.Label76.Location = New System.Drawing.Point(10, 51)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(230, 18)
        Me.Label76.Text = "D4 Con Checksum Data"
        '
        'In_SCI_D41
        '
        Me.In_SCI_D41.Location = New System.Drawing.Point(250, 48)
        Me.In_SCI_D41.Name = "In_SCI_D41"
        Me.In_SCI_D41.Size = New System.Drawing.Size(100, 20)
        Me.In_SCI_D41.TabIndex = 33
        Me.In_SCI_D41.Text = "1"
        '
        'In_SCI_T51
        '
        Me.In_SCI_T51.Location = New System.Drawing.Point(10, 76)
        Me.In_SCI_T51.Text = "T5 SCP Connection Established"
        Me.In_SCI_T51.UseVisualStyleBackColor = True
        Me.In_SCI_T51.Name = "In_SCI_T51"
        Me.In_SCI_T51.Size = New System.Drawing.Size(230, 24)
        Me.In_SCI_T51.TabIndex = 34
        '
        'In_SCI_T101
        '
        Me.In_SCI_T101.Location = New System.Drawing.Point(10, 104)
        Me.In_SCI_T101.Text = "T10 SCP Connection Terminated"
        Me.In_SCI_T101.UseVisualStyleBackColor = True
        Me.In_SCI_T101.Name = "In_SCI_T101"
        Me.In_SCI_T101.Size = New System.Drawing.Size(230, 24)
        Me.In_SCI_T101.TabIndex = 35
        '
        'In_SCI_T201
        '
        Me.In_SCI_T201.Location = New System.Drawing.Point(10, 132)
        Me.In_SCI_T201.Text = "T20 Protocol Error"
        Me.In_SCI_T201.UseVisualStyleBackColor = True
        Me.In_SCI_T201.Name = "In_SCI_T201"
        Me.In_SCI_T201.Size = New System.Drawing.Size(230, 24)
        Me.In_SCI_T201.TabIndex = 36
        '
        'In_SCI_T211
        '
        Me.In_SCI_T211.Location = New System.Drawing.Point(10, 160)
        Me.In_SCI_T211.Text = "T21 Formal Telegram Error"
        Me.In_SCI_T211.UseVisualStyleBackColor = True
        Me.In_SCI_T211.Name = "In_SCI_T211"
        Me.In_SCI_T211.Size = New System.Drawing.Size(230, 24)
        Me.In_SCI_T211.TabIndex = 37
        '
        'In_SCI_T221
        '
        Me.In_SCI_T221.Location = New System.Drawing.Point(10, 188)
        Me.In_SCI_T221.Text = "T22 Content Telegram Error"
        Me.In_SCI_T221.UseVisualStyleBackColor = True
        Me.In_SCI_T221.Name = "In_SCI_T221"
        Me.In_SCI_T221.Size = New System.Drawing.Size(230, 24)
        Me.In_SCI_T221.TabIndex = 38
        '
        'Label77
        '
        Me.Label77.Location = New System.Drawing.Point(10, 219)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(230, 18)
        Me.Label77.Text = "d50 PDI Connection State"
        '
        'Out_SCI_d501
        '
        Me.Out_SCI_d501.Location = New System.Drawing.Point(250, 216)
        Me.Out_SCI_d501.Name = "Out_SCI_d501"
        Me.Out_SCI_d501.Size = New System.Drawing.Size(220, 20)
        Me.Out_SCI_d501.TabIndex = 39
        '
        'Label78
        '
        Me.Label78.Location = New System.Drawing.Point(10, 247)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(230, 18)
        Me.Label78.Text = "d60 PDI Close Reason"
        '
        'Out_SCI_d601
        '
        Me.Out_SCI_d601.Location = New System.Drawing.Point(250, 244)
        Me.Out_SCI_d601.Name = "Out_SCI_d601"
        Me.Out_SCI_d601.Size = New System.Drawing.Size(220, 20)
        Me.Out_SCI_d601.TabIndex = 40
        '
        'Label79
        '
        Me.Label79.Location = New System.Drawing.Point(10, 275)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(230, 18)
        Me.Label79.Text = "T12 Terminate SCP Connection"
        '
        'Out_SCI_T121
        '
        Me.Out_SCI_T121.Location = New System.Drawing.Point(250, 272)
        Me.Out_SCI_T121.Name = "Out_SCI_T121"
        Me.Out_SCI_T121.Size = New System.Drawing.Size(24, 20)
        Me.Out_SCI_T121.TabIndex = 41
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label75)
        Me.GroupBox5.Controls.Add(Me.In_SCI_D31)
        Me.GroupBox5.Controls.Add(Me.Label76)
        Me.GroupBox5.Controls.Add(Me.In_SCI_D41)
        Me.GroupBox5.Controls.Add(Me.In_SCI_T51)
        Me.GroupBox5.Controls.Add(Me.In_SCI_T101)
        Me.GroupBox5.Controls.Add(Me.In_SCI_T201)
        Me.GroupBox5.Controls.Add(Me.In_SCI_T211)
        Me.GroupBox5.Controls.Add(Me.In_SCI_T221)
        Me.GroupBox5.Controls.Add(Me.Label77)
        Me.GroupBox5.Controls.Add(Me.Out_SCI_d501)
        Me.GroupBox5.Controls.Add(Me.Label78)
        Me.GroupBox5.Controls.Add(Me.Out_SCI_d601)
        Me.GroupBox5.Controls.Add(Me.Label79)
        Me.GroupBox5.Controls.Add(Me.Out_SCI_T121)
        Me.GroupBox5.Location = New System.Drawing.Point(518, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(500, 308)
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Point (SCI, secondary)"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "PDI connection"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label80
        '
        Me.Label80.Location = New System.Drawing.Point(10, 23)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(230, 18)
        Me.Label80.Text = "PM1n Active"
        '
        'PM1n_Active1
        '
        Me.PM1n_Active1.Location = New System.Drawing.Point(250, 20)
        Me.PM1n_Active1.Name = "PM1n_Active1"
        Me.PM1n_Active1.Size = New System.Drawing.Size(60, 30)
        Me.PM1n_Active1.TabIndex = 42
        Me.PM1n_Active1.Maximum = 1
        Me.PM1n_Active1.TickStyle = System.Windows.Forms.TickStyle.None
        Me.PM1n_Active1.Value = 1
        '
        'Label81
        '
        Me.Label81.Location = New System.Drawing.Point(10, 55)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(230, 18)
        Me.Label81.Text = "PM2 Active"
        '
        'PM2_Active1
        '
        Me.PM2_Active1.Location = New System.Drawing.Point(250, 52)
        Me.PM2_Active1.Name = "PM2_Active1"
        Me.PM2_Active1.Size = New System.Drawing.Size(60, 30)
        Me.PM2_Active1.TabIndex = 43
        Me.PM2_Active1.Maximum = 1
        Me.PM2_Active1.TickStyle = System.Windows.Forms.TickStyle.None
        Me.PM2_Active1.Value = 1
        '
        'Label82
        '
        Me.Label82.Location = New System.Drawing.Point(10, 87)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(230, 18)
        Me.Label82.Text = "PM2n Active"
        '
        'PM2n_Active1
        '
        Me.PM2n_Active1.Location = New System.Drawing.Point(250, 84)
        Me.PM2n_Active1.Name = "PM2n_Active1"
        Me.PM2n_Active1.Size = New System.Drawing.Size(60, 30)
        Me.PM2n_Active1.TabIndex = 44
        Me.PM2n_Active1.Maximum = 1
        Me.PM2n_Active1.TickStyle = System.Windows.Forms.TickStyle.None
        Me.PM2n_Active1.Value = 1
        '
        'Label83
        '
        Me.Label83.Location = New System.Drawing.Point(10, 119)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(230, 18)
        Me.Label83.Text = "PM1n Drive Capability"
        '
        'In_BL_2_2_d441
        '
        Me.In_BL_2_2_d441.Location = New System.Drawing.Point(250, 116)
        Me.In_BL_2_2_d441.Name = "In_BL_2_2_d441"
        Me.In_BL_2_2_d441.Size = New System.Drawing.Size(60, 30)
        Me.In_BL_2_2_d441.TabIndex = 45
        Me.In_BL_2_2_d441.Maximum = 1
        Me.In_BL_2_2_d441.TickStyle = System.Windows.Forms.TickStyle.None
        Me.In_BL_2_2_d441.Value = 1
        '
        'Label84
        '
        Me.Label84.Location = New System.Drawing.Point(10, 151)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(230, 18)
        Me.Label84.Text = "PM2 Drive Capability"
        '
        'In_Bl_2_3_d441
        '
        Me.In_Bl_2_3_d441.Location = New System.Drawing.Point(250, 148)
        Me.In_Bl_2_3_d441.Name = "In_Bl_2_3_d441"
        Me.In_Bl_2_3_d441.Size = New System.Drawing.Size(60, 30)
        Me.In_Bl_2_3_d441.TabIndex = 46
        Me.In_Bl_2_3_d441.Maximum = 1
        Me.In_Bl_2_3_d441.TickStyle = System.Windows.Forms.TickStyle.None
        Me.In_Bl_2_3_d441.Value = 1
        '
        'Label85
        '
        Me.Label85.Location = New System.Drawing.Point(10, 183)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(230, 18)
        Me.Label85.Text = "PM2n Drive Capability"
        '
        'In_BL_2_4_d441
        '
        Me.In_BL_2_4_d441.Location = New System.Drawing.Point(250, 180)
        Me.In_BL_2_4_d441.Name = "In_BL_2_4_d441"
        Me.In_BL_2_4_d441.Size = New System.Drawing.Size(60, 30)
        Me.In_BL_2_4_d441.TabIndex = 47
        Me.In_BL_2_4_d441.Maximum = 1
        Me.In_BL_2_4_d441.TickStyle = System.Windows.Forms.TickStyle.None
        Me.In_BL_2_4_d441.Value = 1
        '
        'Label86
        '
        Me.Label86.Location = New System.Drawing.Point(10, 215)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(230, 18)
        Me.Label86.Text = "D37 Con Common Drive"
        '
        'Con_Individual_Drive1
        '
        Me.Con_Individual_Drive1.Location = New System.Drawing.Point(250, 212)
        Me.Con_Individual_Drive1.Name = "Con_Individual_Drive1"
        Me.Con_Individual_Drive1.Size = New System.Drawing.Size(60, 30)
        Me.Con_Individual_Drive1.TabIndex = 48
        Me.Con_Individual_Drive1.Maximum = 1
        Me.Con_Individual_Drive1.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label87
        '
        Me.Label87.Location = New System.Drawing.Point(10, 247)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(230, 18)
        Me.Label87.Text = "D18 Con Use Redrive"
        '
        'In_Bl2_d291
        '
        Me.In_Bl2_d291.Location = New System.Drawing.Point(250, 244)
        Me.In_Bl2_d291.Name = "In_Bl2_d291"
        Me.In_Bl2_d291.Size = New System.Drawing.Size(60, 30)
        Me.In_Bl2_d291.TabIndex = 49
        Me.In_Bl2_d291.Maximum = 1
        Me.In_Bl2_d291.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label88
        '
        Me.Label88.Location = New System.Drawing.Point(10, 279)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(230, 18)
        Me.Label88.Text = "D29 Con Use Unintended Position"
        '
        'In_Bl3_d141
        '
        Me.In_Bl3_d141.Location = New System.Drawing.Point(250, 276)
        Me.In_Bl3_d141.Name = "In_Bl3_d141"
        Me.In_Bl3_d141.Size = New System.Drawing.Size(60, 30)
        Me.In_Bl3_d141.TabIndex = 50
        Me.In_Bl3_d141.Maximum = 1
        Me.In_Bl3_d141.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label89
        '
        Me.Label89.Location = New System.Drawing.Point(10, 311)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(230, 18)
        Me.Label89.Text = "D15 Con Observe Ability To Move"
        '
        'DxXin_Con_Observe_Ability_To_Move1
        '
        Me.DxXin_Con_Observe_Ability_To_Move1.Location = New System.Drawing.Point(250, 308)
        Me.DxXin_Con_Observe_Ability_To_Move1.Name = "DxXin_Con_Observe_Ability_To_Move1"
        Me.DxXin_Con_Observe_Ability_To_Move1.Size = New System.Drawing.Size(60, 30)
        Me.DxXin_Con_Observe_Ability_To_Move1.TabIndex = 51
        Me.DxXin_Con_Observe_Ability_To_Move1.Maximum = 1
        Me.DxXin_Con_Observe_Ability_To_Move1.TickStyle = System.Windows.Forms.TickStyle.None
        Me.DxXin_Con_Observe_Ability_To_Move1.Value = 1
        '
        'Label90
        '
        Me.Label90.Location = New System.Drawing.Point(10, 343)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(230, 18)
        Me.Label90.Text = "D20 Con tmax PM Operation [ms]"
        '
        'In_Bl2_d281
        '
        Me.In_Bl2_d281.Location = New System.Drawing.Point(250, 340)
        Me.In_Bl2_d281.Name = "In_Bl2_d281"
        Me.In_Bl2_d281.Size = New System.Drawing.Size(100, 20)
        Me.In_Bl2_d281.TabIndex = 52
        Me.In_Bl2_d281.Text = "8000"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label80)
        Me.GroupBox6.Controls.Add(Me.PM1n_Active1)
        Me.GroupBox6.Controls.Add(Me.Label81)
        Me.GroupBox6.Controls.Add(Me.PM2_Active1)
        Me.GroupBox6.Controls.Add(Me.Label82)
        Me.GroupBox6.Controls.Add(Me.PM2n_Active1)
        Me.GroupBox6.Controls.Add(Me.Label83)
        Me.GroupBox6.Controls.Add(Me.In_BL_2_2_d441)
        Me.GroupBox6.Controls.Add(Me.Label84)
        Me.GroupBox6.Controls.Add(Me.In_Bl_2_3_d441)
        Me.GroupBox6.Controls.Add(Me.Label85)
        Me.GroupBox6.Controls.Add(Me.In_BL_2_4_d441)
        Me.GroupBox6.Controls.Add(Me.Label86)
        Me.GroupBox6.Controls.Add(Me.Con_Individual_Drive1)
        Me.GroupBox6.Controls.Add(Me.Label87)
        Me.GroupBox6.Controls.Add(Me.In_Bl2_d291)
        Me.GroupBox6.Controls.Add(Me.Label88)
        Me.GroupBox6.Controls.Add(Me.In_Bl3_d141)
        Me.GroupBox6.Controls.Add(Me.Label89)
        Me.GroupBox6.Controls.Add(Me.DxXin_Con_Observe_Ability_To_Move1)
        Me.GroupBox6.Controls.Add(Me.Label90)
        Me.GroupBox6.Controls.Add(Me.In_Bl2_d281)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(500, 376)
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Configuration"
        '
        'Label91
        '
        Me.Label91.Location = New System.Drawing.Point(10, 23)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(230, 18)
        Me.Label91.Text = "PM1 Position"
        '
        'In_Bl3_d10_PM11
        '
        Me.In_Bl3_d10_PM11.Location = New System.Drawing.Point(250, 20)
        Me.In_Bl3_d10_PM11.Name = "In_Bl3_d10_PM11"
        Me.In_Bl3_d10_PM11.Size = New System.Drawing.Size(180, 21)
        Me.In_Bl3_d10_PM11.TabIndex = 53
        Me.In_Bl3_d10_PM11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.In_Bl3_d10_PM11.Items.AddRange(New Object() {"LEFT", "RIGHT", "NO_END_POSITION", "UNINTENDED_POSITION"})
        Me.In_Bl3_d10_PM11.SelectedIndex = 0
        '
        'Label92
        '
        Me.Label92.Location = New System.Drawing.Point(10, 51)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(230, 18)
        Me.Label92.Text = "PM1n Position"
        '
        'In_Bl3_d10_PM1n1
        '
        Me.In_Bl3_d10_PM1n1.Location = New System.Drawing.Point(250, 48)
        Me.In_Bl3_d10_PM1n1.Name = "In_Bl3_d10_PM1n1"
        Me.In_Bl3_d10_PM1n1.Size = New System.Drawing.Size(180, 21)
        Me.In_Bl3_d10_PM1n1.TabIndex = 54
        Me.In_Bl3_d10_PM1n1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.In_Bl3_d10_PM1n1.Items.AddRange(New Object() {"LEFT", "RIGHT", "NO_END_POSITION", "UNINTENDED_POSITION"})
        Me.In_Bl3_d10_PM1n1.SelectedIndex = 0
        '
        'Label93
        '
        Me.Label93.Location = New System.Drawing.Point(10, 79)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(230, 18)
        Me.Label93.Text = "PM2 Position"
        '
        'In_Bl3_d10_PM21
        '
        Me.In_Bl3_d10_PM21.Location = New System.Drawing.Point(250, 76)
        Me.In_Bl3_d10_PM21.Name = "In_Bl3_d10_PM21"
        Me.In_Bl3_d10_PM21.Size = New System.Drawing.Size(180, 21)
        Me.In_Bl3_d10_PM21.TabIndex = 55
        Me.In_Bl3_d10_PM21.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.In_Bl3_d10_PM21.Items.AddRange(New Object() {"LEFT", "RIGHT", "NO_END_POSITION", "UNINTENDED_POSITION"})
        Me.In_Bl3_d10_PM21.SelectedIndex = 0
        '
        'Label94
        '
        Me.Label94.Location = New System.Drawing.Point(10, 107)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(230, 18)
        Me.Label94.Text = "PM2n Position"
        '
        'In_Bl3_d10_PM2n1
        '
        Me.In_Bl3_d10_PM2n1.Location = New System.Drawing.Point(250, 104)
        Me.In_Bl3_d10_PM2n1.Name = "In_Bl3_d10_PM2n1"
        Me.In_Bl3_d10_PM2n1.Size = New System.Drawing.Size(180, 21)
        Me.In_Bl3_d10_PM2n1.TabIndex = 56
        Me.In_Bl3_d10_PM2n1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.In_Bl3_d10_PM2n1.Items.AddRange(New Object() {"LEFT", "RIGHT", "NO_END_POSITION", "UNINTENDED_POSITION"})
        Me.In_Bl3_d10_PM2n1.SelectedIndex = 0
        '
        'Label96
        '
        Me.Label96.Location = New System.Drawing.Point(10, 135)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(230, 18)
        Me.Label96.Text = "PM1 Ability To Move"
        '
        'In_Bl5_d19_PM11
        '
        Me.In_Bl5_d19_PM11.Location = New System.Drawing.Point(250, 132)
        Me.In_Bl5_d19_PM11.Name = "In_Bl5_d19_PM11"
        Me.In_Bl5_d19_PM11.Size = New System.Drawing.Size(180, 21)
        Me.In_Bl5_d19_PM11.TabIndex = 57
        Me.In_Bl5_d19_PM11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.In_Bl5_d19_PM11.Items.AddRange(New Object() {"ABLE_TO_MOVE", "UNABLE_TO_MOVE"})
        Me.In_Bl5_d19_PM11.SelectedIndex = 0
        '
        'Label97
        '
        Me.Label97.Location = New System.Drawing.Point(10, 163)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(230, 18)
        Me.Label97.Text = "PM1n Ability To Move"
        '
        'In_Bl5_d19_PM1n1
        '
        Me.In_Bl5_d19_PM1n1.Location = New System.Drawing.Point(250, 160)
        Me.In_Bl5_d19_PM1n1.Name = "In_Bl5_d19_PM1n1"
        Me.In_Bl5_d19_PM1n1.Size = New System.Drawing.Size(180, 21)
        Me.In_Bl5_d19_PM1n1.TabIndex = 58
        Me.In_Bl5_d19_PM1n1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.In_Bl5_d19_PM1n1.Items.AddRange(New Object() {"ABLE_TO_MOVE", "UNABLE_TO_MOVE"})
        Me.In_Bl5_d19_PM1n1.SelectedIndex = 0
        '
        'Label98
        '
        Me.Label98.Location = New System.Drawing.Point(10, 191)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(230, 18)
        Me.Label98.Text = "PM2 Ability To Move"
        '
        'In_Bl5_d19_PM21
        '
        Me.In_Bl5_d19_PM21.Location = New System.Drawing.Point(250, 188)
        Me.In_Bl5_d19_PM21.Name = "In_Bl5_d19_PM21"
        Me.In_Bl5_d19_PM21.Size = New System.Drawing.Size(180, 21)
        Me.In_Bl5_d19_PM21.TabIndex = 59
        Me.In_Bl5_d19_PM21.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.In_Bl5_d19_PM21.Items.AddRange(New Object() {"ABLE_TO_MOVE", "UNABLE_TO_MOVE"})
        Me.In_Bl5_d19_PM21.SelectedIndex = 0
        '
        'Label99
        '
        Me.Label99.Location = New System.Drawing.Point(10, 219)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(230, 18)
        Me.Label99.Text = "PM2n Ability To Move"
        '
        'In_Bl5_d19_PM2n1
        '
        Me.In_Bl5_d19_PM2n1.Location = New System.Drawing.Point(250, 216)
        Me.In_Bl5_d19_PM2n1.Name = "In_Bl5_d19_PM2n1"
        Me.In_Bl5_d19_PM2n1.Size = New System.Drawing.Size(180, 21)
        Me.In_Bl5_d19_PM2n1.TabIndex = 60
        Me.In_Bl5_d19_PM2n1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.In_Bl5_d19_PM2n1.Items.AddRange(New Object() {"ABLE_TO_MOVE", "UNABLE_TO_MOVE"})
        Me.In_Bl5_d19_PM2n1.SelectedIndex = 0
        '
        'Label100
        '
        Me.Label100.Location = New System.Drawing.Point(10, 247)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(230, 18)
        Me.Label100.Text = "D33 Internal Trigger Ability To Move"
        '
        'In_BL5_d181
        '
        Me.In_BL5_d181.Location = New System.Drawing.Point(250, 244)
        Me.In_BL5_d181.Name = "In_BL5_d181"
        Me.In_BL5_d181.Size = New System.Drawing.Size(60, 30)
        Me.In_BL5_d181.TabIndex = 61
        Me.In_BL5_d181.Maximum = 1
        Me.In_BL5_d181.TickStyle = System.Windows.Forms.TickStyle.None
        Me.In_BL5_d181.Value = 1
        '
        'T30in_Movement_Failed1
        '
        Me.T30in_Movement_Failed1.Location = New System.Drawing.Point(10, 276)
        Me.T30in_Movement_Failed1.Text = "t30 Movement Failed"
        Me.T30in_Movement_Failed1.UseVisualStyleBackColor = True
        Me.T30in_Movement_Failed1.Name = "T30in_Movement_Failed1"
        Me.T30in_Movement_Failed1.Size = New System.Drawing.Size(230, 24)
        Me.T30in_Movement_Failed1.TabIndex = 62
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label91)
        Me.GroupBox7.Controls.Add(Me.In_Bl3_d10_PM11)
        Me.GroupBox7.Controls.Add(Me.Label92)
        Me.GroupBox7.Controls.Add(Me.In_Bl3_d10_PM1n1)
        Me.GroupBox7.Controls.Add(Me.Label93)
        Me.GroupBox7.Controls.Add(Me.In_Bl3_d10_PM21)
        Me.GroupBox7.Controls.Add(Me.Label94)
        Me.GroupBox7.Controls.Add(Me.In_Bl3_d10_PM2n1)
        Me.GroupBox7.Controls.Add(Me.Label96)
        Me.GroupBox7.Controls.Add(Me.In_Bl5_d19_PM11)
        Me.GroupBox7.Controls.Add(Me.Label97)
        Me.GroupBox7.Controls.Add(Me.In_Bl5_d19_PM1n1)
        Me.GroupBox7.Controls.Add(Me.Label98)
        Me.GroupBox7.Controls.Add(Me.In_Bl5_d19_PM21)
        Me.GroupBox7.Controls.Add(Me.Label99)
        Me.GroupBox7.Controls.Add(Me.In_Bl5_d19_PM2n1)
        Me.GroupBox7.Controls.Add(Me.Label100)
        Me.GroupBox7.Controls.Add(Me.In_BL5_d181)
        Me.GroupBox7.Controls.Add(Me.T30in_Movement_Failed1)
        Me.GroupBox7.Location = New System.Drawing.Point(518, 8)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(500, 312)
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "PM positions and abilities"
        '
        'Label101
        '
        Me.Label101.Location = New System.Drawing.Point(10, 23)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(230, 18)
        Me.Label101.Text = "PM1 Move Left"
        '
        'Out_Bl2_1_d211
        '
        Me.Out_Bl2_1_d211.Location = New System.Drawing.Point(250, 20)
        Me.Out_Bl2_1_d211.Name = "Out_Bl2_1_d211"
        Me.Out_Bl2_1_d211.Size = New System.Drawing.Size(24, 20)
        Me.Out_Bl2_1_d211.TabIndex = 63
        '
        'Label102
        '
        Me.Label102.Location = New System.Drawing.Point(10, 51)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(230, 18)
        Me.Label102.Text = "PM1 Move Right"
        '
        'Out_Bl2_1_d221
        '
        Me.Out_Bl2_1_d221.Location = New System.Drawing.Point(250, 48)
        Me.Out_Bl2_1_d221.Name = "Out_Bl2_1_d221"
        Me.Out_Bl2_1_d221.Size = New System.Drawing.Size(24, 20)
        Me.Out_Bl2_1_d221.TabIndex = 64
        '
        'Label103
        '
        Me.Label103.Location = New System.Drawing.Point(10, 79)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(230, 18)
        Me.Label103.Text = "PM1 Drive Stop"
        '
        'Stop_PM11
        '
        Me.Stop_PM11.Location = New System.Drawing.Point(250, 76)
        Me.Stop_PM11.Name = "Stop_PM11"
        Me.Stop_PM11.Size = New System.Drawing.Size(24, 20)
        Me.Stop_PM11.TabIndex = 65
        '
        'Label104
        '
        Me.Label104.Location = New System.Drawing.Point(10, 107)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(230, 18)
        Me.Label104.Text = "PM1n Move Left"
        '
        'Out_Bl2_2_d211
        '
        Me.Out_Bl2_2_d211.Location = New System.Drawing.Point(250, 104)
        Me.Out_Bl2_2_d211.Name = "Out_Bl2_2_d211"
        Me.Out_Bl2_2_d211.Size = New System.Drawing.Size(24, 20)
        Me.Out_Bl2_2_d211.TabIndex = 66
        '
        'Label105
        '
        Me.Label105.Location = New System.Drawing.Point(10, 135)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(230, 18)
        Me.Label105.Text = "PM1n Move Right"
        '
        'Out_Bl2_2_d221
        '
        Me.Out_Bl2_2_d221.Location = New System.Drawing.Point(250, 132)
        Me.Out_Bl2_2_d221.Name = "Out_Bl2_2_d221"
        Me.Out_Bl2_2_d221.Size = New System.Drawing.Size(24, 20)
        Me.Out_Bl2_2_d221.TabIndex = 67
        '
        'Label106
        '
        Me.Label106.Location = New System.Drawing.Point(10, 163)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(230, 18)
        Me.Label106.Text = "PM1n Drive Stop"
        '
        'Stop_PM1n1
        '
        Me.Stop_PM1n1.Location = New System.Drawing.Point(250, 160)
        Me.Stop_PM1n1.Name = "Stop_PM1n1"
        Me.Stop_PM1n1.Size = New System.Drawing.Size(24, 20)
        Me.Stop_PM1n1.TabIndex = 68
        '
        'Label107
        '
        Me.Label107.Location = New System.Drawing.Point(10, 191)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(230, 18)
        Me.Label107.Text = "PM2 Move Left"
        '
        'Out_Bl2_3_d211
        '
        Me.Out_Bl2_3_d211.Location = New System.Drawing.Point(250, 188)
        Me.Out_Bl2_3_d211.Name = "Out_Bl2_3_d211"
        Me.Out_Bl2_3_d211.Size = New System.Drawing.Size(24, 20)
        Me.Out_Bl2_3_d211.TabIndex = 69
        '
        'Label109
        '
        Me.Label109.Location = New System.Drawing.Point(10, 219)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(230, 18)
        Me.Label109.Text = "PM2 Move Right"
        '
        'Out_Bl2_3_d221
        '
        Me.Out_Bl2_3_d221.Location = New System.Drawing.Point(250, 216)
        Me.Out_Bl2_3_d221.Name = "Out_Bl2_3_d221"
        Me.Out_Bl2_3_d221.Size = New System.Drawing.Size(24, 20)
        Me.Out_Bl2_3_d221.TabIndex = 70
        '
        'Label111
        '
        Me.Label111.Location = New System.Drawing.Point(10, 247)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(230, 18)
        Me.Label111.Text = "PM2 Drive Stop"
        '
        'Stop_PM21
        '
        Me.Stop_PM21.Location = New System.Drawing.Point(250, 244)
        Me.Stop_PM21.Name = "Stop_PM21"
        Me.Stop_PM21.Size = New System.Drawing.Size(24, 20)
        Me.Stop_PM21.TabIndex = 71
        '
        'Label112
        '
        Me.Label112.Location = New System.Drawing.Point(10, 275)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(230, 18)
        Me.Label112.Text = "PM2n Move Left"
        '
        'Out_Bl2_4_d211
        '
        Me.Out_Bl2_4_d211.Location = New System.Drawing.Point(250, 272)
        Me.Out_Bl2_4_d211.Name = "Out_Bl2_4_d211"
        Me.Out_Bl2_4_d211.Size = New System.Drawing.Size(24, 20)
        Me.Out_Bl2_4_d211.TabIndex = 72
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(10, 303)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(230, 18)
        Me.TextBox1.Text = "PM2n Move Right"
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.TabStop = False
        '
        'Out_Bl2_4_d221
        '
        Me.Out_Bl2_4_d221.Location = New System.Drawing.Point(250, 300)
        Me.Out_Bl2_4_d221.Name = "Out_Bl2_4_d221"
        Me.Out_Bl2_4_d221.Size = New System.Drawing.Size(24, 20)
        Me.Out_Bl2_4_d221.TabIndex = 73
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(10, 331)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(230, 18)
        Me.TextBox2.Text = "PM2n Drive Stop"
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.TabStop = False
        '
        'Stop_PM2n1
        '
        Me.Stop_PM2n1.Location = New System.Drawing.Point(250, 328)
        Me.Stop_PM2n1.Name = "Stop_PM2n1"
        Me.Stop_PM2n1.Size = New System.Drawing.Size(24, 20)
        Me.Stop_PM2n1.TabIndex = 74
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label101)
        Me.GroupBox8.Controls.Add(Me.Out_Bl2_1_d211)
        Me.GroupBox8.Controls.Add(Me.Label102)
        Me.GroupBox8.Controls.Add(Me.Out_Bl2_1_d221)
        Me.GroupBox8.Controls.Add(Me.Label103)
        Me.GroupBox8.Controls.Add(Me.Stop_PM11)
        Me.GroupBox8.Controls.Add(Me.Label104)
        Me.GroupBox8.Controls.Add(Me.Out_Bl2_2_d211)
        Me.GroupBox8.Controls.Add(Me.Label105)
        Me.GroupBox8.Controls.Add(Me.Out_Bl2_2_d221)
        Me.GroupBox8.Controls.Add(Me.Label106)
        Me.GroupBox8.Controls.Add(Me.Stop_PM1n1)
        Me.GroupBox8.Controls.Add(Me.Label107)
        Me.GroupBox8.Controls.Add(Me.Out_Bl2_3_d211)
        Me.GroupBox8.Controls.Add(Me.Label109)
        Me.GroupBox8.Controls.Add(Me.Out_Bl2_3_d221)
        Me.GroupBox8.Controls.Add(Me.Label111)
        Me.GroupBox8.Controls.Add(Me.Stop_PM21)
        Me.GroupBox8.Controls.Add(Me.Label112)
        Me.GroupBox8.Controls.Add(Me.Out_Bl2_4_d211)
        Me.GroupBox8.Controls.Add(Me.TextBox1)
        Me.GroupBox8.Controls.Add(Me.Out_Bl2_4_d221)
        Me.GroupBox8.Controls.Add(Me.TextBox2)
        Me.GroupBox8.Controls.Add(Me.Stop_PM2n1)
        Me.GroupBox8.Location = New System.Drawing.Point(1028, 8)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(500, 364)
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "PM drives"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Controls.Add(Me.GroupBox7)
        Me.TabPage3.Controls.Add(Me.GroupBox8)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "Point machines"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(10, 23)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(230, 18)
        Me.TextBox3.Text = "d2 Move Point"
        Me.TextBox3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.TabStop = False
        '
        'In_Bl7_d301
        '
        Me.In_Bl7_d301.Location = New System.Drawing.Point(250, 20)
        Me.In_Bl7_d301.Name = "In_Bl7_d301"
        Me.In_Bl7_d301.Size = New System.Drawing.Size(180, 21)
        Me.In_Bl7_d301.TabIndex = 75
        Me.In_Bl7_d301.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.In_Bl7_d301.Items.AddRange(New Object() {"LEFT", "RIGHT"})
        Me.In_Bl7_d301.SelectedIndex = 0
        '
        'In_Bl7_t301
        '
        Me.In_Bl7_t301.Location = New System.Drawing.Point(10, 48)
        Me.In_Bl7_t301.Text = "t1 Move Point"
        Me.In_Bl7_t301.UseVisualStyleBackColor = True
        Me.In_Bl7_t301.Name = "In_Bl7_t301"
        Me.In_Bl7_t301.Size = New System.Drawing.Size(230, 24)
        Me.In_Bl7_t301.TabIndex = 76
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(10, 79)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(230, 18)
        Me.TextBox4.Text = "d5 Point Position"
        Me.TextBox4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.TabStop = False
        '
        'Out_Bl7_d321
        '
        Me.Out_Bl7_d321.Location = New System.Drawing.Point(250, 76)
        Me.Out_Bl7_d321.Name = "Out_Bl7_d321"
        Me.Out_Bl7_d321.Size = New System.Drawing.Size(220, 20)
        Me.Out_Bl7_d321.TabIndex = 77
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(10, 107)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(230, 18)
        Me.TextBox5.Text = "t4 Point Position"
        Me.TextBox5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.TabStop = False
        '
        'Out_Bl7_t321
        '
        Me.Out_Bl7_t321.Location = New System.Drawing.Point(250, 104)
        Me.Out_Bl7_t321.Name = "Out_Bl7_t321"
        Me.Out_Bl7_t321.Size = New System.Drawing.Size(24, 20)
        Me.Out_Bl7_t321.TabIndex = 78
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(10, 135)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(230, 18)
        Me.TextBox6.Text = "d8 Ability To Move"
        Me.TextBox6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox6.ReadOnly = True
        Me.TextBox6.TabStop = False
        '
        'Out_Bl7_d331
        '
        Me.Out_Bl7_d331.Location = New System.Drawing.Point(250, 132)
        Me.Out_Bl7_d331.Name = "Out_Bl7_d331"
        Me.Out_Bl7_d331.Size = New System.Drawing.Size(220, 20)
        Me.Out_Bl7_d331.TabIndex = 79
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(10, 163)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(230, 18)
        Me.TextBox7.Text = "t7 Ability To Move"
        Me.TextBox7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox7.ReadOnly = True
        Me.TextBox7.TabStop = False
        '
        'Out_Bl7_t331
        '
        Me.Out_Bl7_t331.Location = New System.Drawing.Point(250, 160)
        Me.Out_Bl7_t331.Name = "Out_Bl7_t331"
        Me.Out_Bl7_t331.Size = New System.Drawing.Size(24, 20)
        Me.Out_Bl7_t331.TabIndex = 80
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(10, 191)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(230, 18)
        Me.TextBox8.Text = "t6 Movement Failed"
        Me.TextBox8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox8.ReadOnly = True
        Me.TextBox8.TabStop = False
        '
        'Out_Bl7_d311
        '
        Me.Out_Bl7_d311.Location = New System.Drawing.Point(250, 188)
        Me.Out_Bl7_d311.Name = "Out_Bl7_d311"
        Me.Out_Bl7_d311.Size = New System.Drawing.Size(24, 20)
        Me.Out_Bl7_d311.TabIndex = 81
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.TextBox3)
        Me.GroupBox9.Controls.Add(Me.In_Bl7_d301)
        Me.GroupBox9.Controls.Add(Me.In_Bl7_t301)
        Me.GroupBox9.Controls.Add(Me.TextBox4)
        Me.GroupBox9.Controls.Add(Me.Out_Bl7_d321)
        Me.GroupBox9.Controls.Add(Me.TextBox5)
        Me.GroupBox9.Controls.Add(Me.Out_Bl7_t321)
        Me.GroupBox9.Controls.Add(Me.TextBox6)
        Me.GroupBox9.Controls.Add(Me.Out_Bl7_d331)
        Me.GroupBox9.Controls.Add(Me.TextBox7)
        Me.GroupBox9.Controls.Add(Me.Out_Bl7_t331)
        Me.GroupBox9.Controls.Add(Me.TextBox8)
        Me.GroupBox9.Controls.Add(Me.Out_Bl7_d311)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(500, 224)
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Interlocking point command and report"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox9)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Text = "Point command"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.TabIndex = 82
        '
        'SySimControlBar_SubS_P_SR_Non_4W_IF_21
        '
        Me.SySimControlBar_SubS_P_SR_Non_4W_IF_21.Dock = System.Windows.Forms.DockStyle.Top
        Me.SySimControlBar_SubS_P_SR_Non_4W_IF_21.Name = "SySimControlBar_SubS_P_SR_Non_4W_IF_21"
        '
        'SubS_P_SR_Non_4W_IF_2Form
        '
        Me.ClientSize = New System.Drawing.Size(1560, 620)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.SySimControlBar_SubS_P_SR_Non_4W_IF_21)
        Me.Name = "SubS_P_SR_Non_4W_IF_2Form"
        Me.Text = "SubS_P_SR_Non_4W_IF_2"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
