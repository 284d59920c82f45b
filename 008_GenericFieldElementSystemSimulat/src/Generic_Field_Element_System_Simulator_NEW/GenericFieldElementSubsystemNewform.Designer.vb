Imports Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage

Namespace Generic_Field_Element_System_Simulator_NEW
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GenericFieldElementSubsystemNewForm
    Inherits PredefinedControls.OFormBase

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ScI_D50X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.SCI_D50X()
        Me.EsT_D51X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.EST_D51X()
        Me.D52out_EST_EfeS_init_Substae1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.d52out_EST_EfeS_init_Substae()
        Me.ScI_T12X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.SCI_T12X()
        Me.PrimS_SCI_D50X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.PrimS_SCI_D50X()
        Me.PrimD60out_PDI_Impermissible_Reason1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.PrimD60out_PDI_Impermissible_Reason()
        Me.PrimT46out_Con_Other_PDI_Version_Request1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.PrimT46out_Con_Other_PDI_Version_Request()
        Me.PrimS_SCI_T12X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.PrimS_SCI_T12X()
        Me.PrimS_SCI_T6X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.PrimS_SCI_T6X()
        Me.EsT_D21in1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.EST_D21in()
        Me.Status_Update_Compl1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.Status_Update_Compl()
        Me.EsT_T7X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.EST_T7X()
        Me.EsT_T5X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.EST_T5X()
        Me.EsT_T4X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.EST_T4X()
        Me.EsT_T3X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.EST_T3X()
        Me.EsT_T2X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.EST_T2X()
        Me.EsT_T1X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.EST_T1X()
        Me.ScI_T22X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.SCI_T22X()
        Me.ScI_T21X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.SCI_T21X()
        Me.ScI_T20X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.SCI_T20X()
        Me.ScI_D4X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.SCI_D4X()
        Me.ScI_D3X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.SCI_D3X()
        Me.PrimT49in_Connect_PDI_EfeS1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.PrimT49in_Connect_PDI_EfeS()
        Me.PrimT48in_Disconnect_PDI_EfeS1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.PrimT48in_Disconnect_PDI_EfeS()
        Me.PrimT45in_Reset_Severe_Error1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.PrimT45in_Reset_Severe_Error()
        Me.PrimT44in_Initiate_Maintenance1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.PrimT44in_Initiate_Maintenance()
        Me.PrimS_SCI_T22_X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.PrimS_SCI_T22_X()
        Me.PrimS_SCI_T21_X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.PrimS_SCI_T21_X()
        Me.PrimS_SCI_T20_X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.PrimS_SCI_T20_X()
        Me.PrimT47in_Con_Other_PDI_Version_Available1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.PrimT47in_Con_Other_PDI_Version_Available()
        Me.PrimD39in_Con_Last_PDI_Version1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.PrimD39in_Con_Last_PDI_Version()
        Me.PrimS_SCI_D4_X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.PrimS_SCI_D4_X()
        Me.PrimS_SCI_D3_X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.PrimS_SCI_D3_X()
        Me.PrimS_SCI_D2X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.PrimS_SCI_D2X()
        Me.ScP_disconnected1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.SCP_disconnected()
        Me.ScP_established1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.SCP_established()
        Me.Con_MDM_used1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.Con_MDM_used()
        Me.HilfMDM_Triggered_Reset1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.HilfMDM_Triggered_Reset()
        Me.HilfMDM_Reboot_Required1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.HilfMDM_Reboot_Required()
        Me.Finished_Data_Update1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.Finished_Data_Update()
        Me.MdM_Maintenance_Commanded1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.MDM_Maintenance_Commanded()
        Me.SySimControlBar_GenericFieldElementSubsystemNew1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.SySimControlBar_GenericFieldElementSubsystemNew()
        Me.ScI_d60out_X1 = New Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage.SCI_d60out_X()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.ScI_T12X1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrimT46out_Con_Other_PDI_Version_Request1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrimS_SCI_T12X1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrimS_SCI_T6X1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrimD39in_Con_Last_PDI_Version1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Con_MDM_used1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Location = New System.Drawing.Point(12, 6)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(571, 655)
        Me.TabControl2.TabIndex = 23
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox21)
        Me.TabPage3.Controls.Add(Me.GroupBox20)
        Me.TabPage3.Controls.Add(Me.GroupBox15)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(563, 629)
        Me.TabPage3.TabIndex = 1
        Me.TabPage3.Text = "Input Primary SCI | Secondary SCI/EST"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox21
        '
        Me.GroupBox21.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox21.Controls.Add(Me.GroupBox3)
        Me.GroupBox21.Controls.Add(Me.GroupBox9)
        Me.GroupBox21.Controls.Add(Me.GroupBox10)
        Me.GroupBox21.Location = New System.Drawing.Point(279, 6)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(278, 495)
        Me.GroupBox21.TabIndex = 36
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Subsystem - XX EfeS (Secondary)"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.EsT_D21in1)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Status_Update_Compl1)
        Me.GroupBox3.Controls.Add(Me.EsT_T7X1)
        Me.GroupBox3.Controls.Add(Me.EsT_T5X1)
        Me.GroupBox3.Controls.Add(Me.EsT_T4X1)
        Me.GroupBox3.Controls.Add(Me.EsT_T3X1)
        Me.GroupBox3.Controls.Add(Me.EsT_T2X1)
        Me.GroupBox3.Controls.Add(Me.EsT_T1X1)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 233)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(265, 252)
        Me.GroupBox3.TabIndex = 37
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Internal Events (EST_EfeS)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(61, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(198, 13)
        Me.Label5.TabIndex = 41
        Me.Label5.Text = "D21in_Con_tmax_No_Maintenence [ms]"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(60, 221)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(131, 13)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "Status_Report_Completed"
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
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(60, 114)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(62, 13)
        Me.Label17.TabIndex = 28
        Me.Label17.Text = "T3in_Reset"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(60, 88)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(134, 13)
        Me.Label16.TabIndex = 27
        Me.Label16.Text = "T2in_Power_Off_Detected"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(60, 62)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(134, 13)
        Me.Label15.TabIndex = 26
        Me.Label15.Text = "T1in_Power_On_Detected"
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox9.Controls.Add(Me.ScI_T22X1)
        Me.GroupBox9.Controls.Add(Me.ScI_T21X1)
        Me.GroupBox9.Controls.Add(Me.ScI_T20X1)
        Me.GroupBox9.Controls.Add(Me.Label44)
        Me.GroupBox9.Controls.Add(Me.Label45)
        Me.GroupBox9.Controls.Add(Me.Label46)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 128)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(266, 100)
        Me.GroupBox9.TabIndex = 37
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Internal Error Events (SAP_SubS_XX)"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(62, 70)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(155, 13)
        Me.Label44.TabIndex = 29
        Me.Label44.Text = "T22in_Content_Telegram_Error"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(62, 46)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(149, 13)
        Me.Label45.TabIndex = 28
        Me.Label45.Text = "T21in_Formal_Telegram_Error"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(62, 22)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(107, 13)
        Me.Label46.TabIndex = 27
        Me.Label46.Text = "T20in_Protocol_Error"
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox10.Controls.Add(Me.ScI_D4X1)
        Me.GroupBox10.Controls.Add(Me.ScI_D3X1)
        Me.GroupBox10.Controls.Add(Me.Label27)
        Me.GroupBox10.Controls.Add(Me.Label26)
        Me.GroupBox10.Location = New System.Drawing.Point(6, 20)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(266, 102)
        Me.GroupBox10.TabIndex = 35
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Configuration (SAP_SubS_XX)"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(62, 75)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(139, 13)
        Me.Label27.TabIndex = 36
        Me.Label27.Text = "D4in_Con_Checksum_Data"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(62, 48)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(119, 13)
        Me.Label26.TabIndex = 35
        Me.Label26.Text = "D3in_Con_PDI_Version"
        '
        'GroupBox20
        '
        Me.GroupBox20.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox20.Controls.Add(Me.GroupBox7)
        Me.GroupBox20.Controls.Add(Me.GroupBox28)
        Me.GroupBox20.Controls.Add(Me.GroupBox13)
        Me.GroupBox20.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(268, 495)
        Me.GroupBox20.TabIndex = 35
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Subsystem - Electronic Interlocking (Primary)"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.PrimT49in_Connect_PDI_EfeS1)
        Me.GroupBox7.Controls.Add(Me.PrimT48in_Disconnect_PDI_EfeS1)
        Me.GroupBox7.Controls.Add(Me.PrimT45in_Reset_Severe_Error1)
        Me.GroupBox7.Controls.Add(Me.PrimT44in_Initiate_Maintenance1)
        Me.GroupBox7.Controls.Add(Me.Label49)
        Me.GroupBox7.Controls.Add(Me.Label48)
        Me.GroupBox7.Controls.Add(Me.Label42)
        Me.GroupBox7.Controls.Add(Me.Label37)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 299)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(261, 140)
        Me.GroupBox7.TabIndex = 40
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Internal Events (S_SCI_EfeS_Prim)"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(54, 113)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(189, 13)
        Me.Label49.TabIndex = 27
        Me.Label49.Text = "T49in_Enable_Or_Connect_PDI_EfeS"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(54, 83)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(205, 13)
        Me.Label48.TabIndex = 25
        Me.Label48.Text = "T48in_Disable_Or_Disconnect_PDI_EfeS"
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
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(54, 25)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(139, 13)
        Me.Label37.TabIndex = 21
        Me.Label37.Text = "T44in_Initiate_Maintenance"
        '
        'GroupBox28
        '
        Me.GroupBox28.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox28.Controls.Add(Me.PrimS_SCI_T22_X1)
        Me.GroupBox28.Controls.Add(Me.PrimS_SCI_T21_X1)
        Me.GroupBox28.Controls.Add(Me.PrimS_SCI_T20_X1)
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
        'GroupBox13
        '
        Me.GroupBox13.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox13.Controls.Add(Me.PrimT47in_Con_Other_PDI_Version_Available1)
        Me.GroupBox13.Controls.Add(Me.PrimD39in_Con_Last_PDI_Version1)
        Me.GroupBox13.Controls.Add(Me.PrimS_SCI_D4_X1)
        Me.GroupBox13.Controls.Add(Me.PrimS_SCI_D3_X1)
        Me.GroupBox13.Controls.Add(Me.PrimS_SCI_D2X1)
        Me.GroupBox13.Controls.Add(Me.Label47)
        Me.GroupBox13.Controls.Add(Me.Label30)
        Me.GroupBox13.Controls.Add(Me.Label72)
        Me.GroupBox13.Controls.Add(Me.Label70)
        Me.GroupBox13.Controls.Add(Me.Label71)
        Me.GroupBox13.Location = New System.Drawing.Point(6, 20)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(262, 172)
        Me.GroupBox13.TabIndex = 37
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Configuration (SAP_SubS_EIL)"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(54, 149)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(205, 13)
        Me.Label47.TabIndex = 48
        Me.Label47.Text = "T47in_Con_Other_PDI_Version_Available"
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
        'GroupBox15
        '
        Me.GroupBox15.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox15.Controls.Add(Me.ScP_disconnected1)
        Me.GroupBox15.Controls.Add(Me.ScP_established1)
        Me.GroupBox15.Controls.Add(Me.Label29)
        Me.GroupBox15.Controls.Add(Me.Label28)
        Me.GroupBox15.Location = New System.Drawing.Point(6, 507)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(268, 81)
        Me.GroupBox15.TabIndex = 31
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "SCP (Primary/Secondary)"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(61, 54)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(180, 13)
        Me.Label29.TabIndex = 38
        Me.Label29.Text = "T10in_SCP_Connection_Terminated"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(61, 25)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(175, 13)
        Me.Label28.TabIndex = 37
        Me.Label28.Text = "T5in_SCP_Connection_Established"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox8)
        Me.TabPage5.Controls.Add(Me.GroupBox1)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(563, 629)
        Me.TabPage5.TabIndex = 3
        Me.TabPage5.Text = "Input Secondary SMI"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox8.Controls.Add(Me.Con_MDM_used1)
        Me.GroupBox8.Controls.Add(Me.Label22)
        Me.GroupBox8.Location = New System.Drawing.Point(3, 6)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(541, 215)
        Me.GroupBox8.TabIndex = 29
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Configuration (MDM for Subsystem - XX EfeS)"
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
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.HilfMDM_Triggered_Reset1)
        Me.GroupBox1.Controls.Add(Me.HilfMDM_Reboot_Required1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Finished_Data_Update1)
        Me.GroupBox1.Controls.Add(Me.MdM_Maintenance_Commanded1)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 226)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(541, 272)
        Me.GroupBox1.TabIndex = 28
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "SMI-XX (from Subsystem - MDM)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(63, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(118, 13)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "MDM_Triggered_Reset"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(63, 85)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 13)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Reboot_Required"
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
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(63, 24)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(166, 13)
        Me.Label25.TabIndex = 26
        Me.Label25.Text = "MDM_Commanded_Maintenance"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(579, 6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(561, 655)
        Me.TabControl1.TabIndex = 24
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox25)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(553, 629)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Output Primary SCI | Secondary SCI/EST/SMI"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox25
        '
        Me.GroupBox25.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox25.Controls.Add(Me.ScI_D50X1)
        Me.GroupBox25.Controls.Add(Me.GroupBox12)
        Me.GroupBox25.Controls.Add(Me.GroupBox11)
        Me.GroupBox25.Controls.Add(Me.Label24)
        Me.GroupBox25.Location = New System.Drawing.Point(280, 6)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(268, 617)
        Me.GroupBox25.TabIndex = 37
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Subsystem - XX EfeS (Secondary)"
        '
        'GroupBox12
        '
        Me.GroupBox12.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox12.Controls.Add(Me.Label6)
        Me.GroupBox12.Controls.Add(Me.ScI_d60out_X1)
        Me.GroupBox12.Controls.Add(Me.Label2)
        Me.GroupBox12.Controls.Add(Me.EsT_D51X1)
        Me.GroupBox12.Controls.Add(Me.D52out_EST_EfeS_init_Substae1)
        Me.GroupBox12.Controls.Add(Me.Label21)
        Me.GroupBox12.Controls.Add(Me.Label34)
        Me.GroupBox12.Location = New System.Drawing.Point(6, 348)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(255, 225)
        Me.GroupBox12.TabIndex = 40
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Internal System State"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 124)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 13)
        Me.Label2.TabIndex = 59
        Me.Label2.Text = "Substate of INITIALISING"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(9, 80)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(165, 13)
        Me.Label21.TabIndex = 56
        Me.Label21.Text = "d52out_EST_EfeS_init_SubState"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(9, 24)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(129, 13)
        Me.Label34.TabIndex = 51
        Me.Label34.Text = "D51out_EST_EfeS_State"
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox11.Controls.Add(Me.ScI_T12X1)
        Me.GroupBox11.Controls.Add(Me.Label23)
        Me.GroupBox11.Location = New System.Drawing.Point(5, 65)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(255, 95)
        Me.GroupBox11.TabIndex = 21
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "SCP (SAP_SubS_XX_SCP)"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(46, 61)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(181, 13)
        Me.Label23.TabIndex = 34
        Me.Label23.Text = "T12out_Terminate_SCP_Connection"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(9, 18)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(155, 13)
        Me.Label24.TabIndex = 34
        Me.Label24.Text = "d50out_PDI_Connection_State"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.PrimS_SCI_D50X1)
        Me.GroupBox4.Controls.Add(Me.GroupBox16)
        Me.GroupBox4.Controls.Add(Me.Label73)
        Me.GroupBox4.Controls.Add(Me.GroupBox14)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(268, 617)
        Me.GroupBox4.TabIndex = 36
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Subsystem - Electronic Interlocking (Primary)"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.PrimD60out_PDI_Impermissible_Reason1)
        Me.GroupBox16.Controls.Add(Me.PrimT46out_Con_Other_PDI_Version_Request1)
        Me.GroupBox16.Controls.Add(Me.Label51)
        Me.GroupBox16.Controls.Add(Me.Label50)
        Me.GroupBox16.Location = New System.Drawing.Point(6, 348)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(255, 225)
        Me.GroupBox16.TabIndex = 57
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Internal State (S_SCI_EfeS_Prim)"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(6, 171)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(139, 13)
        Me.Label51.TabIndex = 59
        Me.Label51.Text = "d60out_PDI_Close_Reason"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(47, 33)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(209, 13)
        Me.Label50.TabIndex = 57
        Me.Label50.Text = "T46out_Con_Other_PDI_Version_Request"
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
        'GroupBox14
        '
        Me.GroupBox14.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox14.Controls.Add(Me.PrimS_SCI_T12X1)
        Me.GroupBox14.Controls.Add(Me.PrimS_SCI_T6X1)
        Me.GroupBox14.Controls.Add(Me.Label31)
        Me.GroupBox14.Controls.Add(Me.Label78)
        Me.GroupBox14.Location = New System.Drawing.Point(6, 65)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(256, 95)
        Me.GroupBox14.TabIndex = 20
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "SCP (SAP_SubS_EIL_SCP)"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(44, 61)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(166, 13)
        Me.Label31.TabIndex = 34
        Me.Label31.Text = "T12_Terminate_SCP_Connection"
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
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TextBox1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(553, 629)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "GUI version"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(3, 3)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(547, 84)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Text = "Field element generic interface and system requirements" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Iteration:" &
    " 9" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Model version: 17" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Date of delivery: " &
    "17.02.2022"
        '
        'ScI_D50X1
        '
        Me.ScI_D50X1.Location = New System.Drawing.Point(6, 35)
        Me.ScI_D50X1.Name = "ScI_D50X1"
        Me.ScI_D50X1.Size = New System.Drawing.Size(253, 20)
        Me.ScI_D50X1.SySimTooltip = "SCI_D50X:OutputTextBox"
        Me.ScI_D50X1.TabIndex = 41
        '
        'EsT_D51X1
        '
        Me.EsT_D51X1.Location = New System.Drawing.Point(6, 45)
        Me.EsT_D51X1.Name = "EsT_D51X1"
        Me.EsT_D51X1.Size = New System.Drawing.Size(230, 20)
        Me.EsT_D51X1.SySimTooltip = "EST_D51X:OutputTextBox"
        Me.EsT_D51X1.TabIndex = 58
        '
        'D52out_EST_EfeS_init_Substae1
        '
        Me.D52out_EST_EfeS_init_Substae1.Location = New System.Drawing.Point(6, 101)
        Me.D52out_EST_EfeS_init_Substae1.Name = "D52out_EST_EfeS_init_Substae1"
        Me.D52out_EST_EfeS_init_Substae1.Size = New System.Drawing.Size(230, 20)
        Me.D52out_EST_EfeS_init_Substae1.SySimTooltip = "d52out_EST_EfeS_init_Substae:OutputTextBox"
        Me.D52out_EST_EfeS_init_Substae1.TabIndex = 57
        '
        'ScI_T12X1
        '
        Me.ScI_T12X1.BackColor = System.Drawing.Color.DarkGray
        Me.ScI_T12X1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ScI_T12X1.Location = New System.Drawing.Point(10, 53)
        Me.ScI_T12X1.Name = "ScI_T12X1"
        Me.ScI_T12X1.Size = New System.Drawing.Size(30, 30)
        Me.ScI_T12X1.SySimTooltip = "SCI_T12X:PulseIndicator"
        Me.ScI_T12X1.TabIndex = 42
        Me.ScI_T12X1.TabStop = False
        '
        'PrimS_SCI_D50X1
        '
        Me.PrimS_SCI_D50X1.Location = New System.Drawing.Point(6, 35)
        Me.PrimS_SCI_D50X1.Name = "PrimS_SCI_D50X1"
        Me.PrimS_SCI_D50X1.Size = New System.Drawing.Size(253, 20)
        Me.PrimS_SCI_D50X1.SySimTooltip = "PrimS_SCI_D50X:OutputTextBox"
        Me.PrimS_SCI_D50X1.TabIndex = 58
        '
        'PrimD60out_PDI_Impermissible_Reason1
        '
        Me.PrimD60out_PDI_Impermissible_Reason1.Location = New System.Drawing.Point(6, 192)
        Me.PrimD60out_PDI_Impermissible_Reason1.Name = "PrimD60out_PDI_Impermissible_Reason1"
        Me.PrimD60out_PDI_Impermissible_Reason1.Size = New System.Drawing.Size(243, 20)
        Me.PrimD60out_PDI_Impermissible_Reason1.SySimTooltip = "PrimD60out_PDI_Impermissible_Reason:OutputTextBox"
        Me.PrimD60out_PDI_Impermissible_Reason1.TabIndex = 61
        '
        'PrimT46out_Con_Other_PDI_Version_Request1
        '
        Me.PrimT46out_Con_Other_PDI_Version_Request1.BackColor = System.Drawing.Color.DarkGray
        Me.PrimT46out_Con_Other_PDI_Version_Request1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PrimT46out_Con_Other_PDI_Version_Request1.Location = New System.Drawing.Point(6, 24)
        Me.PrimT46out_Con_Other_PDI_Version_Request1.Name = "PrimT46out_Con_Other_PDI_Version_Request1"
        Me.PrimT46out_Con_Other_PDI_Version_Request1.Size = New System.Drawing.Size(30, 30)
        Me.PrimT46out_Con_Other_PDI_Version_Request1.SySimTooltip = "PrimT46out_Con_Other_PDI_Version_Request:PulseIndicator"
        Me.PrimT46out_Con_Other_PDI_Version_Request1.TabIndex = 60
        Me.PrimT46out_Con_Other_PDI_Version_Request1.TabStop = False
        '
        'PrimS_SCI_T12X1
        '
        Me.PrimS_SCI_T12X1.BackColor = System.Drawing.Color.DarkGray
        Me.PrimS_SCI_T12X1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PrimS_SCI_T12X1.Location = New System.Drawing.Point(6, 53)
        Me.PrimS_SCI_T12X1.Name = "PrimS_SCI_T12X1"
        Me.PrimS_SCI_T12X1.Size = New System.Drawing.Size(30, 30)
        Me.PrimS_SCI_T12X1.SySimTooltip = "PrimS_SCI_T12X:PulseIndicator"
        Me.PrimS_SCI_T12X1.TabIndex = 47
        Me.PrimS_SCI_T12X1.TabStop = False
        '
        'PrimS_SCI_T6X1
        '
        Me.PrimS_SCI_T6X1.BackColor = System.Drawing.Color.DarkGray
        Me.PrimS_SCI_T6X1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PrimS_SCI_T6X1.Location = New System.Drawing.Point(6, 17)
        Me.PrimS_SCI_T6X1.Name = "PrimS_SCI_T6X1"
        Me.PrimS_SCI_T6X1.Size = New System.Drawing.Size(30, 30)
        Me.PrimS_SCI_T6X1.SySimTooltip = "PrimS_SCI_T6X:PulseIndicator"
        Me.PrimS_SCI_T6X1.TabIndex = 46
        Me.PrimS_SCI_T6X1.TabStop = False
        '
        'EsT_D21in1
        '
        Me.EsT_D21in1.Location = New System.Drawing.Point(6, 27)
        Me.EsT_D21in1.Name = "EsT_D21in1"
        Me.EsT_D21in1.Size = New System.Drawing.Size(49, 20)
        Me.EsT_D21in1.SySimTooltip = "EST_D21in:InputIntegerBox"
        Me.EsT_D21in1.TabIndex = 40
        Me.EsT_D21in1.Text = "10000"
        '
        'Status_Update_Compl1
        '
        Me.Status_Update_Compl1.Location = New System.Drawing.Point(5, 216)
        Me.Status_Update_Compl1.Name = "Status_Update_Compl1"
        Me.Status_Update_Compl1.Size = New System.Drawing.Size(50, 23)
        Me.Status_Update_Compl1.SySimTooltip = "Status_Update_Compl:PulseButton"
        Me.Status_Update_Compl1.TabIndex = 38
        Me.Status_Update_Compl1.Text = "Status_Update_Compl1"
        Me.Status_Update_Compl1.UseVisualStyleBackColor = True
        '
        'EsT_T7X1
        '
        Me.EsT_T7X1.Location = New System.Drawing.Point(5, 187)
        Me.EsT_T7X1.Name = "EsT_T7X1"
        Me.EsT_T7X1.Size = New System.Drawing.Size(50, 23)
        Me.EsT_T7X1.SySimTooltip = "EST_T7X:PulseButton"
        Me.EsT_T7X1.TabIndex = 37
        Me.EsT_T7X1.Text = "T7"
        Me.EsT_T7X1.UseVisualStyleBackColor = True
        '
        'EsT_T5X1
        '
        Me.EsT_T5X1.Location = New System.Drawing.Point(5, 161)
        Me.EsT_T5X1.Name = "EsT_T5X1"
        Me.EsT_T5X1.Size = New System.Drawing.Size(50, 23)
        Me.EsT_T5X1.SySimTooltip = "EST_T5X:PulseButton"
        Me.EsT_T5X1.TabIndex = 36
        Me.EsT_T5X1.Text = "T5"
        Me.EsT_T5X1.UseVisualStyleBackColor = True
        '
        'EsT_T4X1
        '
        Me.EsT_T4X1.Location = New System.Drawing.Point(5, 135)
        Me.EsT_T4X1.Name = "EsT_T4X1"
        Me.EsT_T4X1.Size = New System.Drawing.Size(50, 23)
        Me.EsT_T4X1.SySimTooltip = "EST_T4X:PulseButton"
        Me.EsT_T4X1.TabIndex = 35
        Me.EsT_T4X1.Text = "T4"
        Me.EsT_T4X1.UseVisualStyleBackColor = True
        '
        'EsT_T3X1
        '
        Me.EsT_T3X1.Location = New System.Drawing.Point(5, 109)
        Me.EsT_T3X1.Name = "EsT_T3X1"
        Me.EsT_T3X1.Size = New System.Drawing.Size(50, 23)
        Me.EsT_T3X1.SySimTooltip = "EST_T3X:PulseButton"
        Me.EsT_T3X1.TabIndex = 34
        Me.EsT_T3X1.Text = "T3"
        Me.EsT_T3X1.UseVisualStyleBackColor = True
        '
        'EsT_T2X1
        '
        Me.EsT_T2X1.Location = New System.Drawing.Point(5, 83)
        Me.EsT_T2X1.Name = "EsT_T2X1"
        Me.EsT_T2X1.Size = New System.Drawing.Size(50, 23)
        Me.EsT_T2X1.SySimTooltip = "EST_T2X:PulseButton"
        Me.EsT_T2X1.TabIndex = 33
        Me.EsT_T2X1.Text = "T2"
        Me.EsT_T2X1.UseVisualStyleBackColor = True
        '
        'EsT_T1X1
        '
        Me.EsT_T1X1.Location = New System.Drawing.Point(5, 57)
        Me.EsT_T1X1.Name = "EsT_T1X1"
        Me.EsT_T1X1.Size = New System.Drawing.Size(50, 23)
        Me.EsT_T1X1.SySimTooltip = "EST_T1X:PulseButton"
        Me.EsT_T1X1.TabIndex = 32
        Me.EsT_T1X1.Text = "T1"
        Me.EsT_T1X1.UseVisualStyleBackColor = True
        '
        'ScI_T22X1
        '
        Me.ScI_T22X1.Location = New System.Drawing.Point(6, 65)
        Me.ScI_T22X1.Name = "ScI_T22X1"
        Me.ScI_T22X1.Size = New System.Drawing.Size(50, 23)
        Me.ScI_T22X1.SySimTooltip = "SCI_T22X:PulseButton"
        Me.ScI_T22X1.TabIndex = 32
        Me.ScI_T22X1.Text = "T22"
        Me.ScI_T22X1.UseVisualStyleBackColor = True
        '
        'ScI_T21X1
        '
        Me.ScI_T21X1.Location = New System.Drawing.Point(6, 41)
        Me.ScI_T21X1.Name = "ScI_T21X1"
        Me.ScI_T21X1.Size = New System.Drawing.Size(50, 23)
        Me.ScI_T21X1.SySimTooltip = "SCI_T21X:PulseButton"
        Me.ScI_T21X1.TabIndex = 31
        Me.ScI_T21X1.Text = "T21"
        Me.ScI_T21X1.UseVisualStyleBackColor = True
        '
        'ScI_T20X1
        '
        Me.ScI_T20X1.Location = New System.Drawing.Point(6, 17)
        Me.ScI_T20X1.Name = "ScI_T20X1"
        Me.ScI_T20X1.Size = New System.Drawing.Size(50, 23)
        Me.ScI_T20X1.SySimTooltip = "SCI_T20X:PulseButton"
        Me.ScI_T20X1.TabIndex = 30
        Me.ScI_T20X1.Text = "T20"
        Me.ScI_T20X1.UseVisualStyleBackColor = True
        '
        'ScI_D4X1
        '
        Me.ScI_D4X1.Location = New System.Drawing.Point(6, 72)
        Me.ScI_D4X1.Name = "ScI_D4X1"
        Me.ScI_D4X1.Size = New System.Drawing.Size(50, 20)
        Me.ScI_D4X1.SySimTooltip = "SCI_D4X:InputTextBox"
        Me.ScI_D4X1.TabIndex = 38
        Me.ScI_D4X1.Text = "123"
        '
        'ScI_D3X1
        '
        Me.ScI_D3X1.Location = New System.Drawing.Point(6, 45)
        Me.ScI_D3X1.Name = "ScI_D3X1"
        Me.ScI_D3X1.Size = New System.Drawing.Size(50, 20)
        Me.ScI_D3X1.SySimTooltip = "SCI_D3X:InputTextBox"
        Me.ScI_D3X1.TabIndex = 37
        Me.ScI_D3X1.Text = "1"
        '
        'PrimT49in_Connect_PDI_EfeS1
        '
        Me.PrimT49in_Connect_PDI_EfeS1.Location = New System.Drawing.Point(2, 108)
        Me.PrimT49in_Connect_PDI_EfeS1.Name = "PrimT49in_Connect_PDI_EfeS1"
        Me.PrimT49in_Connect_PDI_EfeS1.Size = New System.Drawing.Size(50, 23)
        Me.PrimT49in_Connect_PDI_EfeS1.SySimTooltip = "PrimT49in_Connect_PDI_EfeS:PulseButton"
        Me.PrimT49in_Connect_PDI_EfeS1.TabIndex = 31
        Me.PrimT49in_Connect_PDI_EfeS1.Text = "T49"
        Me.PrimT49in_Connect_PDI_EfeS1.UseVisualStyleBackColor = True
        '
        'PrimT48in_Disconnect_PDI_EfeS1
        '
        Me.PrimT48in_Disconnect_PDI_EfeS1.Location = New System.Drawing.Point(1, 78)
        Me.PrimT48in_Disconnect_PDI_EfeS1.Name = "PrimT48in_Disconnect_PDI_EfeS1"
        Me.PrimT48in_Disconnect_PDI_EfeS1.Size = New System.Drawing.Size(50, 23)
        Me.PrimT48in_Disconnect_PDI_EfeS1.SySimTooltip = "PrimT48in_Disconnect_PDI_EfeS:PulseButton"
        Me.PrimT48in_Disconnect_PDI_EfeS1.TabIndex = 30
        Me.PrimT48in_Disconnect_PDI_EfeS1.Text = "T48"
        Me.PrimT48in_Disconnect_PDI_EfeS1.UseVisualStyleBackColor = True
        '
        'PrimT45in_Reset_Severe_Error1
        '
        Me.PrimT45in_Reset_Severe_Error1.Location = New System.Drawing.Point(2, 49)
        Me.PrimT45in_Reset_Severe_Error1.Name = "PrimT45in_Reset_Severe_Error1"
        Me.PrimT45in_Reset_Severe_Error1.Size = New System.Drawing.Size(50, 23)
        Me.PrimT45in_Reset_Severe_Error1.SySimTooltip = "PrimT45in_Reset_Severe_Error:PulseButton"
        Me.PrimT45in_Reset_Severe_Error1.TabIndex = 29
        Me.PrimT45in_Reset_Severe_Error1.Text = "T45"
        Me.PrimT45in_Reset_Severe_Error1.UseVisualStyleBackColor = True
        '
        'PrimT44in_Initiate_Maintenance1
        '
        Me.PrimT44in_Initiate_Maintenance1.Location = New System.Drawing.Point(2, 20)
        Me.PrimT44in_Initiate_Maintenance1.Name = "PrimT44in_Initiate_Maintenance1"
        Me.PrimT44in_Initiate_Maintenance1.Size = New System.Drawing.Size(50, 23)
        Me.PrimT44in_Initiate_Maintenance1.SySimTooltip = "PrimT44in_Initiate_Maintenance:PulseButton"
        Me.PrimT44in_Initiate_Maintenance1.TabIndex = 28
        Me.PrimT44in_Initiate_Maintenance1.Text = "T44"
        Me.PrimT44in_Initiate_Maintenance1.UseVisualStyleBackColor = True
        '
        'PrimS_SCI_T22_X1
        '
        Me.PrimS_SCI_T22_X1.Location = New System.Drawing.Point(2, 65)
        Me.PrimS_SCI_T22_X1.Name = "PrimS_SCI_T22_X1"
        Me.PrimS_SCI_T22_X1.Size = New System.Drawing.Size(50, 23)
        Me.PrimS_SCI_T22_X1.SySimTooltip = "PrimS_SCI_T22_X:PulseButton"
        Me.PrimS_SCI_T22_X1.TabIndex = 23
        Me.PrimS_SCI_T22_X1.Text = "T22"
        Me.PrimS_SCI_T22_X1.UseVisualStyleBackColor = True
        '
        'PrimS_SCI_T21_X1
        '
        Me.PrimS_SCI_T21_X1.Location = New System.Drawing.Point(2, 41)
        Me.PrimS_SCI_T21_X1.Name = "PrimS_SCI_T21_X1"
        Me.PrimS_SCI_T21_X1.Size = New System.Drawing.Size(50, 23)
        Me.PrimS_SCI_T21_X1.SySimTooltip = "PrimS_SCI_T21_X:PulseButton"
        Me.PrimS_SCI_T21_X1.TabIndex = 22
        Me.PrimS_SCI_T21_X1.Text = "T21"
        Me.PrimS_SCI_T21_X1.UseVisualStyleBackColor = True
        '
        'PrimS_SCI_T20_X1
        '
        Me.PrimS_SCI_T20_X1.Location = New System.Drawing.Point(2, 17)
        Me.PrimS_SCI_T20_X1.Name = "PrimS_SCI_T20_X1"
        Me.PrimS_SCI_T20_X1.Size = New System.Drawing.Size(50, 23)
        Me.PrimS_SCI_T20_X1.SySimTooltip = "PrimS_SCI_T20_X:PulseButton"
        Me.PrimS_SCI_T20_X1.TabIndex = 21
        Me.PrimS_SCI_T20_X1.Text = "T20"
        Me.PrimS_SCI_T20_X1.UseVisualStyleBackColor = True
        '
        'PrimT47in_Con_Other_PDI_Version_Available1
        '
        Me.PrimT47in_Con_Other_PDI_Version_Available1.Location = New System.Drawing.Point(2, 143)
        Me.PrimT47in_Con_Other_PDI_Version_Available1.Name = "PrimT47in_Con_Other_PDI_Version_Available1"
        Me.PrimT47in_Con_Other_PDI_Version_Available1.Size = New System.Drawing.Size(50, 23)
        Me.PrimT47in_Con_Other_PDI_Version_Available1.SySimTooltip = "PrimT47in_Con_Other_PDI_Version_Available:PulseButton"
        Me.PrimT47in_Con_Other_PDI_Version_Available1.TabIndex = 53
        Me.PrimT47in_Con_Other_PDI_Version_Available1.Text = "T47"
        Me.PrimT47in_Con_Other_PDI_Version_Available1.UseVisualStyleBackColor = True
        '
        'PrimD39in_Con_Last_PDI_Version1
        '
        Me.PrimD39in_Con_Last_PDI_Version1.Location = New System.Drawing.Point(2, 98)
        Me.PrimD39in_Con_Last_PDI_Version1.Maximum = 1
        Me.PrimD39in_Con_Last_PDI_Version1.Name = "PrimD39in_Con_Last_PDI_Version1"
        Me.PrimD39in_Con_Last_PDI_Version1.Size = New System.Drawing.Size(40, 45)
        Me.PrimD39in_Con_Last_PDI_Version1.SySimTooltip = "PrimD39in_Con_Last_PDI_Version:BoolSlider"
        Me.PrimD39in_Con_Last_PDI_Version1.TabIndex = 52
        Me.PrimD39in_Con_Last_PDI_Version1.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'PrimS_SCI_D4_X1
        '
        Me.PrimS_SCI_D4_X1.Location = New System.Drawing.Point(2, 72)
        Me.PrimS_SCI_D4_X1.Name = "PrimS_SCI_D4_X1"
        Me.PrimS_SCI_D4_X1.Size = New System.Drawing.Size(50, 20)
        Me.PrimS_SCI_D4_X1.SySimTooltip = "PrimS_SCI_D4_X:InputTextBox"
        Me.PrimS_SCI_D4_X1.TabIndex = 51
        Me.PrimS_SCI_D4_X1.Text = "123"
        '
        'PrimS_SCI_D3_X1
        '
        Me.PrimS_SCI_D3_X1.Location = New System.Drawing.Point(2, 45)
        Me.PrimS_SCI_D3_X1.Name = "PrimS_SCI_D3_X1"
        Me.PrimS_SCI_D3_X1.Size = New System.Drawing.Size(50, 20)
        Me.PrimS_SCI_D3_X1.SySimTooltip = "PrimS_SCI_D3_X:InputTextBox"
        Me.PrimS_SCI_D3_X1.TabIndex = 50
        Me.PrimS_SCI_D3_X1.Text = "1"
        '
        'PrimS_SCI_D2X1
        '
        Me.PrimS_SCI_D2X1.Location = New System.Drawing.Point(2, 19)
        Me.PrimS_SCI_D2X1.Name = "PrimS_SCI_D2X1"
        Me.PrimS_SCI_D2X1.Size = New System.Drawing.Size(50, 20)
        Me.PrimS_SCI_D2X1.SySimTooltip = "PrimS_SCI_D2X:InputIntegerBox"
        Me.PrimS_SCI_D2X1.TabIndex = 49
        Me.PrimS_SCI_D2X1.Text = "100000"
        '
        'ScP_disconnected1
        '
        Me.ScP_disconnected1.Location = New System.Drawing.Point(6, 49)
        Me.ScP_disconnected1.Name = "ScP_disconnected1"
        Me.ScP_disconnected1.Size = New System.Drawing.Size(50, 23)
        Me.ScP_disconnected1.SySimTooltip = "SCP_disconnected:PulseButton"
        Me.ScP_disconnected1.TabIndex = 40
        Me.ScP_disconnected1.Text = "T10"
        Me.ScP_disconnected1.UseVisualStyleBackColor = True
        '
        'ScP_established1
        '
        Me.ScP_established1.Location = New System.Drawing.Point(6, 20)
        Me.ScP_established1.Name = "ScP_established1"
        Me.ScP_established1.Size = New System.Drawing.Size(50, 23)
        Me.ScP_established1.SySimTooltip = "SCP_established:PulseButton"
        Me.ScP_established1.TabIndex = 39
        Me.ScP_established1.Text = "T5"
        Me.ScP_established1.UseVisualStyleBackColor = True
        '
        'Con_MDM_used1
        '
        Me.Con_MDM_used1.Location = New System.Drawing.Point(6, 19)
        Me.Con_MDM_used1.Maximum = 1
        Me.Con_MDM_used1.Name = "Con_MDM_used1"
        Me.Con_MDM_used1.Size = New System.Drawing.Size(40, 45)
        Me.Con_MDM_used1.SySimTooltip = "Con_MDM_used:BoolSlider"
        Me.Con_MDM_used1.TabIndex = 34
        Me.Con_MDM_used1.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'HilfMDM_Triggered_Reset1
        '
        Me.HilfMDM_Triggered_Reset1.Location = New System.Drawing.Point(6, 115)
        Me.HilfMDM_Triggered_Reset1.Name = "HilfMDM_Triggered_Reset1"
        Me.HilfMDM_Triggered_Reset1.Size = New System.Drawing.Size(50, 23)
        Me.HilfMDM_Triggered_Reset1.SySimTooltip = "HilfMDM_Triggered_Reset:PulseButton"
        Me.HilfMDM_Triggered_Reset1.TabIndex = 34
        Me.HilfMDM_Triggered_Reset1.Text = "SMI 4"
        Me.HilfMDM_Triggered_Reset1.UseVisualStyleBackColor = True
        '
        'HilfMDM_Reboot_Required1
        '
        Me.HilfMDM_Reboot_Required1.Location = New System.Drawing.Point(7, 80)
        Me.HilfMDM_Reboot_Required1.Name = "HilfMDM_Reboot_Required1"
        Me.HilfMDM_Reboot_Required1.Size = New System.Drawing.Size(50, 23)
        Me.HilfMDM_Reboot_Required1.SySimTooltip = "HilfMDM_Reboot_Required:PulseButton"
        Me.HilfMDM_Reboot_Required1.TabIndex = 33
        Me.HilfMDM_Reboot_Required1.Text = "SMI 3"
        Me.HilfMDM_Reboot_Required1.UseVisualStyleBackColor = True
        '
        'Finished_Data_Update1
        '
        Me.Finished_Data_Update1.Location = New System.Drawing.Point(6, 48)
        Me.Finished_Data_Update1.Name = "Finished_Data_Update1"
        Me.Finished_Data_Update1.Size = New System.Drawing.Size(50, 23)
        Me.Finished_Data_Update1.SySimTooltip = "Finished_Data_Update:PulseButton"
        Me.Finished_Data_Update1.TabIndex = 30
        Me.Finished_Data_Update1.Text = "SMI 2"
        Me.Finished_Data_Update1.UseVisualStyleBackColor = True
        '
        'MdM_Maintenance_Commanded1
        '
        Me.MdM_Maintenance_Commanded1.Location = New System.Drawing.Point(6, 19)
        Me.MdM_Maintenance_Commanded1.Name = "MdM_Maintenance_Commanded1"
        Me.MdM_Maintenance_Commanded1.Size = New System.Drawing.Size(50, 23)
        Me.MdM_Maintenance_Commanded1.SySimTooltip = "MDM_Maintenance_Commanded:PulseButton"
        Me.MdM_Maintenance_Commanded1.TabIndex = 29
        Me.MdM_Maintenance_Commanded1.Text = "SMI 1"
        Me.MdM_Maintenance_Commanded1.UseVisualStyleBackColor = True
        '
        'SySimControlBar_GenericFieldElementSubsystemNew1
        '
        Me.SySimControlBar_GenericFieldElementSubsystemNew1.BackColor = System.Drawing.SystemColors.ControlText
        Me.SySimControlBar_GenericFieldElementSubsystemNew1.Location = New System.Drawing.Point(431, 667)
        Me.SySimControlBar_GenericFieldElementSubsystemNew1.Name = "SySimControlBar_GenericFieldElementSubsystemNew1"
        Me.SySimControlBar_GenericFieldElementSubsystemNew1.Size = New System.Drawing.Size(295, 42)
        Me.SySimControlBar_GenericFieldElementSubsystemNew1.TabIndex = 0
        '
        'ScI_d60out_X1
        '
        Me.ScI_d60out_X1.Location = New System.Drawing.Point(6, 192)
        Me.ScI_d60out_X1.Name = "ScI_d60out_X1"
        Me.ScI_d60out_X1.Size = New System.Drawing.Size(243, 20)
        Me.ScI_d60out_X1.SySimTooltip = "SCI_d60out_X:OutputTextBox"
        Me.ScI_d60out_X1.TabIndex = 42
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 171)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(139, 13)
        Me.Label6.TabIndex = 62
        Me.Label6.Text = "d60out_PDI_Close_Reason"
        '
        'GenericFieldElementSubsystemNewForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.BackColor = System.Drawing.SystemColors.ControlText
        Me.ClientSize = New System.Drawing.Size(1150, 717)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.SySimControlBar_GenericFieldElementSubsystemNew1)
        Me.Name = "GenericFieldElementSubsystemNewForm"
        Me.Text = "GenericFieldElementSubsystemNew by PTC Integrity Modeler SySim"
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.ScI_T12X1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrimT46out_Con_Other_PDI_Version_Request1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrimS_SCI_T12X1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrimS_SCI_T6X1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrimD39in_Con_Last_PDI_Version1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Con_MDM_used1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SySimControlBar_GenericFieldElementSubsystemNew1 As SySimControlBar_GenericFieldElementSubsystemNew
    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents GroupBox21 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents EsT_T7X1 As EST_T7X
    Friend WithEvents EsT_T5X1 As EST_T5X
    Friend WithEvents EsT_T4X1 As EST_T4X
    Friend WithEvents EsT_T3X1 As EST_T3X
    Friend WithEvents EsT_T2X1 As EST_T2X
    Friend WithEvents EsT_T1X1 As EST_T1X
    Friend WithEvents Label20 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents GroupBox9 As GroupBox
    Friend WithEvents ScI_T22X1 As SCI_T22X
    Friend WithEvents ScI_T21X1 As SCI_T21X
    Friend WithEvents ScI_T20X1 As SCI_T20X
    Friend WithEvents Label44 As Label
    Friend WithEvents Label45 As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents GroupBox10 As GroupBox
    Friend WithEvents ScI_D4X1 As SCI_D4X
    Friend WithEvents ScI_D3X1 As SCI_D3X
    Friend WithEvents Label27 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents GroupBox20 As GroupBox
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents PrimT49in_Connect_PDI_EfeS1 As PrimT49in_Connect_PDI_EfeS
    Friend WithEvents PrimT48in_Disconnect_PDI_EfeS1 As PrimT48in_Disconnect_PDI_EfeS
    Friend WithEvents PrimT45in_Reset_Severe_Error1 As PrimT45in_Reset_Severe_Error
    Friend WithEvents PrimT44in_Initiate_Maintenance1 As PrimT44in_Initiate_Maintenance
    Friend WithEvents Label49 As Label
    Friend WithEvents Label48 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents GroupBox28 As GroupBox
    Friend WithEvents PrimS_SCI_T22_X1 As PrimS_SCI_T22_X
    Friend WithEvents PrimS_SCI_T21_X1 As PrimS_SCI_T21_X
    Friend WithEvents PrimS_SCI_T20_X1 As PrimS_SCI_T20_X
    Friend WithEvents Label109 As Label
    Friend WithEvents Label111 As Label
    Friend WithEvents Label112 As Label
    Friend WithEvents GroupBox13 As GroupBox
    Friend WithEvents PrimT47in_Con_Other_PDI_Version_Available1 As PrimT47in_Con_Other_PDI_Version_Available
    Friend WithEvents PrimD39in_Con_Last_PDI_Version1 As PrimD39in_Con_Last_PDI_Version
    Friend WithEvents PrimS_SCI_D4_X1 As PrimS_SCI_D4_X
    Friend WithEvents PrimS_SCI_D3_X1 As PrimS_SCI_D3_X
    Friend WithEvents PrimS_SCI_D2X1 As PrimS_SCI_D2X
    Friend WithEvents Label47 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label72 As Label
    Friend WithEvents Label70 As Label
    Friend WithEvents Label71 As Label
    Friend WithEvents GroupBox15 As GroupBox
    Friend WithEvents ScP_disconnected1 As SCP_disconnected
    Friend WithEvents ScP_established1 As SCP_established
    Friend WithEvents Label29 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents Label22 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label32 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents GroupBox25 As GroupBox
    Friend WithEvents ScI_D50X1 As SCI_D50X
    Friend WithEvents GroupBox12 As GroupBox
    Friend WithEvents EsT_D51X1 As EST_D51X
    Friend WithEvents D52out_EST_EfeS_init_Substae1 As d52out_EST_EfeS_init_Substae
    Friend WithEvents Label21 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents GroupBox11 As GroupBox
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents PrimS_SCI_D50X1 As PrimS_SCI_D50X
    Friend WithEvents GroupBox16 As GroupBox
    Friend WithEvents PrimD60out_PDI_Impermissible_Reason1 As PrimD60out_PDI_Impermissible_Reason
    Friend WithEvents PrimT46out_Con_Other_PDI_Version_Request1 As PrimT46out_Con_Other_PDI_Version_Request
    Friend WithEvents Label51 As Label
    Friend WithEvents Label50 As Label
    Friend WithEvents Label73 As Label
    Friend WithEvents GroupBox14 As GroupBox
    Friend WithEvents PrimS_SCI_T12X1 As PrimS_SCI_T12X
    Friend WithEvents PrimS_SCI_T6X1 As PrimS_SCI_T6X
    Friend WithEvents Label31 As Label
    Friend WithEvents Label78 As Label
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Con_MDM_used1 As Con_MDM_used
    Friend WithEvents Finished_Data_Update1 As Finished_Data_Update
    Friend WithEvents MdM_Maintenance_Commanded1 As MDM_Maintenance_Commanded
    Friend WithEvents ScI_T12X1 As SCI_T12X
    Friend WithEvents Label1 As Label
    Friend WithEvents Status_Update_Compl1 As Status_Update_Compl
    Friend WithEvents Label2 As Label
    Friend WithEvents HilfMDM_Triggered_Reset1 As HilfMDM_Triggered_Reset
    Friend WithEvents HilfMDM_Reboot_Required1 As HilfMDM_Reboot_Required
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents EsT_D21in1 As EST_D21in
    Friend WithEvents Label6 As Label
    Friend WithEvents ScI_d60out_X1 As SCI_d60out_X
End Class
End Namespace
