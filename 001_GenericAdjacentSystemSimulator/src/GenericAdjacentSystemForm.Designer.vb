<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GenericAdjacentSystemForm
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.T2in_Prim_Status_Report_Completed1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.T2in_Prim_Status_Report_Completed()
        Me.T45in_Reset_Severe_Error1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.T45in_Reset_Severe_Error()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ScI_Prim_D2X1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.SCI_Prim_D2X()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ScI_Prim_T22X1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.SCI_Prim_T22X()
        Me.ScI_Prim_T21X1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.SCI_Prim_T21X()
        Me.ScI_Prim_T25X1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.SCI_Prim_T25X()
        Me.ScI_Prim_T20X1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.SCI_Prim_T20X()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ScI_Prim_D4X1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.SCI_Prim_D4X()
        Me.ScI_Prim_D3X1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.SCI_Prim_D3X()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.D60out_PDI_Impermissible_Reason1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.D60out_PDI_Impermissible_Reason()
        Me.ScI_Prim_T27X1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.SCI_Prim_T27X()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.ScI_Prim_T6X1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.SCI_Prim_T6X()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ScI_Prim_D50X1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.SCI_Prim_D50X()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ScI_Sec_T24X1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.SCI_Sec_T24X()
        Me.T1in_Sec_Status_Report_Completed1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.T1in_Sec_Status_Report_Completed()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ScI_Sec_T22X1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.SCI_Sec_T22X()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ScI_Sec_T21X1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.SCI_Sec_T21X()
        Me.ScI_Sec_T20X1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.SCI_Sec_T20X()
        Me.ScI_Sec_D4X1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.SCI_Sec_D4X()
        Me.ScI_Sec_D3X1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.SCI_Sec_D3X()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ScI_X_T10X1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.SCI_X_T10X()
        Me.ScI_X_T5X1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.SCI_X_T5X()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.T11out_PDI_Connection_Established1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.T11out_PDI_Connection_Established()
        Me.T17out_PDI_Connection_Closed1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.T17out_PDI_Connection_Closed()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.ScI_Sec_T27X1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.SCI_Sec_T27X()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.ScI_Sec_D50X1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.SCI_Sec_D50X()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.SySimControlBar_GenericAdjacentSystem1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.SySimControlBar_GenericAdjacentSystem()
        Me.Sec_d60_PDI_Close_Reason1 = New Generic_Adjacent_System_Simulator.GenericAdjacentSystemPackage.Sec_d60_PDI_Close_Reason()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.ScI_Prim_T27X1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ScI_Prim_T6X1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.T11out_PDI_Connection_Established1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.T17out_PDI_Connection_Closed1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ScI_Sec_T27X1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.T2in_Prim_Status_Report_Completed1)
        Me.GroupBox1.Controls.Add(Me.T45in_Reset_Severe_Error1)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.ScI_Prim_D2X1)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.ScI_Prim_T22X1)
        Me.GroupBox1.Controls.Add(Me.ScI_Prim_T21X1)
        Me.GroupBox1.Controls.Add(Me.ScI_Prim_T25X1)
        Me.GroupBox1.Controls.Add(Me.ScI_Prim_T20X1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ScI_Prim_D4X1)
        Me.GroupBox1.Controls.Add(Me.ScI_Prim_D3X1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(277, 278)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Input Adjacent System (Primary)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(75, 219)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(184, 13)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "T2in_Prim_Status_Report_Completed"
        '
        'T2in_Prim_Status_Report_Completed1
        '
        Me.T2in_Prim_Status_Report_Completed1.Location = New System.Drawing.Point(6, 214)
        Me.T2in_Prim_Status_Report_Completed1.Name = "T2in_Prim_Status_Report_Completed1"
        Me.T2in_Prim_Status_Report_Completed1.Size = New System.Drawing.Size(50, 23)
        Me.T2in_Prim_Status_Report_Completed1.SySimTooltip = "T2in_Prim_Status_Report_Completed:PulseButton"
        Me.T2in_Prim_Status_Report_Completed1.TabIndex = 26
        Me.T2in_Prim_Status_Report_Completed1.Text = "T2"
        Me.T2in_Prim_Status_Report_Completed1.UseVisualStyleBackColor = True
        '
        'T45in_Reset_Severe_Error1
        '
        Me.T45in_Reset_Severe_Error1.Location = New System.Drawing.Point(5, 242)
        Me.T45in_Reset_Severe_Error1.Name = "T45in_Reset_Severe_Error1"
        Me.T45in_Reset_Severe_Error1.Size = New System.Drawing.Size(50, 23)
        Me.T45in_Reset_Severe_Error1.SySimTooltip = "T45in_Reset_Severe_Error:PulseButton"
        Me.T45in_Reset_Severe_Error1.TabIndex = 25
        Me.T45in_Reset_Severe_Error1.Text = "T45"
        Me.T45in_Reset_Severe_Error1.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(76, 23)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(166, 13)
        Me.Label13.TabIndex = 16
        Me.Label13.Text = "D2in_Con_tmax_PDI_Connection"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(76, 161)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(155, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "T22in_Content_Telegram_Error"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(75, 247)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(136, 13)
        Me.Label38.TabIndex = 24
        Me.Label38.Text = "T45in_Reset_Severe_Error"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(76, 132)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(149, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "T21in_Formal_Telegram_Error"
        '
        'ScI_Prim_D2X1
        '
        Me.ScI_Prim_D2X1.Location = New System.Drawing.Point(6, 20)
        Me.ScI_Prim_D2X1.Name = "ScI_Prim_D2X1"
        Me.ScI_Prim_D2X1.Size = New System.Drawing.Size(64, 20)
        Me.ScI_Prim_D2X1.SySimTooltip = "SCI_Prim_D2X:InputIntegerBox"
        Me.ScI_Prim_D2X1.TabIndex = 1
        Me.ScI_Prim_D2X1.Text = "20000"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(76, 190)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(183, 13)
        Me.Label32.TabIndex = 21
        Me.Label32.Text = "T25in_Sec_Status_Report_Complete"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(76, 103)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(107, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "T20in_Protocol_Error"
        '
        'ScI_Prim_T22X1
        '
        Me.ScI_Prim_T22X1.Location = New System.Drawing.Point(6, 156)
        Me.ScI_Prim_T22X1.Name = "ScI_Prim_T22X1"
        Me.ScI_Prim_T22X1.Size = New System.Drawing.Size(50, 23)
        Me.ScI_Prim_T22X1.SySimTooltip = "SCI_Prim_T22X:PulseButton"
        Me.ScI_Prim_T22X1.TabIndex = 6
        Me.ScI_Prim_T22X1.Text = "T22"
        Me.ScI_Prim_T22X1.UseVisualStyleBackColor = True
        '
        'ScI_Prim_T21X1
        '
        Me.ScI_Prim_T21X1.Location = New System.Drawing.Point(6, 127)
        Me.ScI_Prim_T21X1.Name = "ScI_Prim_T21X1"
        Me.ScI_Prim_T21X1.Size = New System.Drawing.Size(50, 23)
        Me.ScI_Prim_T21X1.SySimTooltip = "SCI_Prim_T21X:PulseButton"
        Me.ScI_Prim_T21X1.TabIndex = 5
        Me.ScI_Prim_T21X1.Text = "T21"
        Me.ScI_Prim_T21X1.UseVisualStyleBackColor = True
        '
        'ScI_Prim_T25X1
        '
        Me.ScI_Prim_T25X1.Location = New System.Drawing.Point(6, 185)
        Me.ScI_Prim_T25X1.Name = "ScI_Prim_T25X1"
        Me.ScI_Prim_T25X1.Size = New System.Drawing.Size(50, 23)
        Me.ScI_Prim_T25X1.SySimTooltip = "SCI_Prim_T25X:PulseButton"
        Me.ScI_Prim_T25X1.TabIndex = 16
        Me.ScI_Prim_T25X1.Text = "T25"
        Me.ScI_Prim_T25X1.UseVisualStyleBackColor = True
        '
        'ScI_Prim_T20X1
        '
        Me.ScI_Prim_T20X1.Location = New System.Drawing.Point(6, 98)
        Me.ScI_Prim_T20X1.Name = "ScI_Prim_T20X1"
        Me.ScI_Prim_T20X1.Size = New System.Drawing.Size(50, 23)
        Me.ScI_Prim_T20X1.SySimTooltip = "SCI_Prim_T20X:PulseButton"
        Me.ScI_Prim_T20X1.TabIndex = 4
        Me.ScI_Prim_T20X1.Text = "T20"
        Me.ScI_Prim_T20X1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(76, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(139, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "D4in_Con_Checksum_Data"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(76, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(119, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "D3in_Con_PDI_Version"
        '
        'ScI_Prim_D4X1
        '
        Me.ScI_Prim_D4X1.Location = New System.Drawing.Point(6, 72)
        Me.ScI_Prim_D4X1.Name = "ScI_Prim_D4X1"
        Me.ScI_Prim_D4X1.Size = New System.Drawing.Size(64, 20)
        Me.ScI_Prim_D4X1.SySimTooltip = "SCI_Prim_D4X:InputTextBox"
        Me.ScI_Prim_D4X1.TabIndex = 1
        Me.ScI_Prim_D4X1.Text = "123"
        '
        'ScI_Prim_D3X1
        '
        Me.ScI_Prim_D3X1.Location = New System.Drawing.Point(6, 46)
        Me.ScI_Prim_D3X1.Name = "ScI_Prim_D3X1"
        Me.ScI_Prim_D3X1.Size = New System.Drawing.Size(64, 20)
        Me.ScI_Prim_D3X1.SySimTooltip = "SCI_Prim_D3X:InputTextBox"
        Me.ScI_Prim_D3X1.TabIndex = 0
        Me.ScI_Prim_D3X1.Text = "1"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.D60out_PDI_Impermissible_Reason1)
        Me.GroupBox2.Controls.Add(Me.ScI_Prim_T27X1)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.ScI_Prim_T6X1)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.ScI_Prim_D50X1)
        Me.GroupBox2.Location = New System.Drawing.Point(578, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(283, 477)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Output Adjacent System (Primary)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 185)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(139, 13)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "d60out_PDI_Close_Reason"
        '
        'D60out_PDI_Impermissible_Reason1
        '
        Me.D60out_PDI_Impermissible_Reason1.Location = New System.Drawing.Point(6, 203)
        Me.D60out_PDI_Impermissible_Reason1.Name = "D60out_PDI_Impermissible_Reason1"
        Me.D60out_PDI_Impermissible_Reason1.Size = New System.Drawing.Size(248, 20)
        Me.D60out_PDI_Impermissible_Reason1.SySimTooltip = "D60out_PDI_Impermissible_Reason:OutputTextBox"
        Me.D60out_PDI_Impermissible_Reason1.TabIndex = 27
        '
        'ScI_Prim_T27X1
        '
        Me.ScI_Prim_T27X1.BackColor = System.Drawing.Color.DarkGray
        Me.ScI_Prim_T27X1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ScI_Prim_T27X1.Location = New System.Drawing.Point(9, 243)
        Me.ScI_Prim_T27X1.Name = "ScI_Prim_T27X1"
        Me.ScI_Prim_T27X1.Size = New System.Drawing.Size(30, 30)
        Me.ScI_Prim_T27X1.SySimTooltip = "SCI_Prim_T27X:PulseIndicator"
        Me.ScI_Prim_T27X1.TabIndex = 25
        Me.ScI_Prim_T27X1.TabStop = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(90, 252)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(139, 13)
        Me.Label35.TabIndex = 24
        Me.Label35.Text = "T27out_Check_Sec_Status"
        '
        'ScI_Prim_T6X1
        '
        Me.ScI_Prim_T6X1.BackColor = System.Drawing.Color.DarkGray
        Me.ScI_Prim_T6X1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ScI_Prim_T6X1.Location = New System.Drawing.Point(9, 69)
        Me.ScI_Prim_T6X1.Name = "ScI_Prim_T6X1"
        Me.ScI_Prim_T6X1.Size = New System.Drawing.Size(30, 30)
        Me.ScI_Prim_T6X1.SySimTooltip = "SCI_Prim_T6X:PulseIndicator"
        Me.ScI_Prim_T6X1.TabIndex = 15
        Me.ScI_Prim_T6X1.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(90, 77)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(170, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "T6out_Establish_SCP_Connection"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(155, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "d50out_PDI_Connection_State"
        '
        'ScI_Prim_D50X1
        '
        Me.ScI_Prim_D50X1.Location = New System.Drawing.Point(9, 41)
        Me.ScI_Prim_D50X1.Name = "ScI_Prim_D50X1"
        Me.ScI_Prim_D50X1.Size = New System.Drawing.Size(245, 20)
        Me.ScI_Prim_D50X1.SySimTooltip = "SCI_Prim_D50X:OutputTextBox"
        Me.ScI_Prim_D50X1.TabIndex = 2
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.ScI_Sec_T24X1)
        Me.GroupBox3.Controls.Add(Me.T1in_Sec_Status_Report_Completed1)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.ScI_Sec_T22X1)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.ScI_Sec_T21X1)
        Me.GroupBox3.Controls.Add(Me.ScI_Sec_T20X1)
        Me.GroupBox3.Controls.Add(Me.ScI_Sec_D4X1)
        Me.GroupBox3.Controls.Add(Me.ScI_Sec_D3X1)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Location = New System.Drawing.Point(295, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(277, 278)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Input Subsystem - Electronic Interlocking (Secondary)"
        '
        'ScI_Sec_T24X1
        '
        Me.ScI_Sec_T24X1.Location = New System.Drawing.Point(6, 214)
        Me.ScI_Sec_T24X1.Name = "ScI_Sec_T24X1"
        Me.ScI_Sec_T24X1.Size = New System.Drawing.Size(50, 23)
        Me.ScI_Sec_T24X1.SySimTooltip = "SCI_Sec_T24X:PulseButton"
        Me.ScI_Sec_T24X1.TabIndex = 31
        Me.ScI_Sec_T24X1.Text = "T25"
        Me.ScI_Sec_T24X1.UseVisualStyleBackColor = True
        '
        'T1in_Sec_Status_Report_Completed1
        '
        Me.T1in_Sec_Status_Report_Completed1.Location = New System.Drawing.Point(6, 185)
        Me.T1in_Sec_Status_Report_Completed1.Name = "T1in_Sec_Status_Report_Completed1"
        Me.T1in_Sec_Status_Report_Completed1.Size = New System.Drawing.Size(50, 23)
        Me.T1in_Sec_Status_Report_Completed1.SySimTooltip = "T1in_Sec_Status_Report_Completed:PulseButton"
        Me.T1in_Sec_Status_Report_Completed1.TabIndex = 30
        Me.T1in_Sec_Status_Report_Completed1.Text = "T1"
        Me.T1in_Sec_Status_Report_Completed1.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(76, 190)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(183, 13)
        Me.Label31.TabIndex = 29
        Me.Label31.Text = "T1in_Sec_Status_Report_Completed"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(76, 75)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(139, 13)
        Me.Label17.TabIndex = 11
        Me.Label17.Text = "D4in_Con_Checksum_Data"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(76, 161)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(155, 13)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "T22in_Content_Telegram_Error"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(76, 49)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(119, 13)
        Me.Label18.TabIndex = 10
        Me.Label18.Text = "D3in_Con_PDI_Version"
        '
        'ScI_Sec_T22X1
        '
        Me.ScI_Sec_T22X1.Location = New System.Drawing.Point(6, 156)
        Me.ScI_Sec_T22X1.Name = "ScI_Sec_T22X1"
        Me.ScI_Sec_T22X1.Size = New System.Drawing.Size(50, 23)
        Me.ScI_Sec_T22X1.SySimTooltip = "SCI_Sec_T22X:PulseButton"
        Me.ScI_Sec_T22X1.TabIndex = 4
        Me.ScI_Sec_T22X1.Text = "T22"
        Me.ScI_Sec_T22X1.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(76, 132)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(149, 13)
        Me.Label15.TabIndex = 11
        Me.Label15.Text = "T21in_Formal_Telegram_Error"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(76, 103)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(107, 13)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "T20in_Protocol_Error"
        '
        'ScI_Sec_T21X1
        '
        Me.ScI_Sec_T21X1.Location = New System.Drawing.Point(6, 127)
        Me.ScI_Sec_T21X1.Name = "ScI_Sec_T21X1"
        Me.ScI_Sec_T21X1.Size = New System.Drawing.Size(50, 23)
        Me.ScI_Sec_T21X1.SySimTooltip = "SCI_Sec_T21X:PulseButton"
        Me.ScI_Sec_T21X1.TabIndex = 3
        Me.ScI_Sec_T21X1.Text = "T21"
        Me.ScI_Sec_T21X1.UseVisualStyleBackColor = True
        '
        'ScI_Sec_T20X1
        '
        Me.ScI_Sec_T20X1.Location = New System.Drawing.Point(6, 98)
        Me.ScI_Sec_T20X1.Name = "ScI_Sec_T20X1"
        Me.ScI_Sec_T20X1.Size = New System.Drawing.Size(50, 23)
        Me.ScI_Sec_T20X1.SySimTooltip = "SCI_Sec_T20X:PulseButton"
        Me.ScI_Sec_T20X1.TabIndex = 2
        Me.ScI_Sec_T20X1.Text = "T20"
        Me.ScI_Sec_T20X1.UseVisualStyleBackColor = True
        '
        'ScI_Sec_D4X1
        '
        Me.ScI_Sec_D4X1.Location = New System.Drawing.Point(6, 72)
        Me.ScI_Sec_D4X1.Name = "ScI_Sec_D4X1"
        Me.ScI_Sec_D4X1.Size = New System.Drawing.Size(64, 20)
        Me.ScI_Sec_D4X1.SySimTooltip = "SCI_Sec_D4X:InputTextBox"
        Me.ScI_Sec_D4X1.TabIndex = 1
        Me.ScI_Sec_D4X1.Text = "123"
        '
        'ScI_Sec_D3X1
        '
        Me.ScI_Sec_D3X1.Location = New System.Drawing.Point(6, 46)
        Me.ScI_Sec_D3X1.Name = "ScI_Sec_D3X1"
        Me.ScI_Sec_D3X1.Size = New System.Drawing.Size(64, 20)
        Me.ScI_Sec_D3X1.SySimTooltip = "SCI_Sec_D3X:InputTextBox"
        Me.ScI_Sec_D3X1.TabIndex = 0
        Me.ScI_Sec_D3X1.Text = "1"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(76, 219)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(184, 13)
        Me.Label22.TabIndex = 19
        Me.Label22.Text = "T25in_Prim_Status_Report_Complete"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.ScI_X_T10X1)
        Me.GroupBox4.Controls.Add(Me.ScI_X_T5X1)
        Me.GroupBox4.Location = New System.Drawing.Point(295, 296)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(277, 78)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Input SCP (Primary/Secondary)"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(76, 55)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(180, 13)
        Me.Label20.TabIndex = 11
        Me.Label20.Text = "T10in_SCP_Connection_Terminated"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(76, 23)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(175, 13)
        Me.Label19.TabIndex = 10
        Me.Label19.Text = "T5in_SCP_Connection_Established"
        '
        'ScI_X_T10X1
        '
        Me.ScI_X_T10X1.Location = New System.Drawing.Point(6, 48)
        Me.ScI_X_T10X1.Name = "ScI_X_T10X1"
        Me.ScI_X_T10X1.Size = New System.Drawing.Size(50, 23)
        Me.ScI_X_T10X1.SySimTooltip = "SCI_X_T10X:PulseButton"
        Me.ScI_X_T10X1.TabIndex = 1
        Me.ScI_X_T10X1.Text = "T10"
        Me.ScI_X_T10X1.UseVisualStyleBackColor = True
        '
        'ScI_X_T5X1
        '
        Me.ScI_X_T5X1.Location = New System.Drawing.Point(6, 19)
        Me.ScI_X_T5X1.Name = "ScI_X_T5X1"
        Me.ScI_X_T5X1.Size = New System.Drawing.Size(50, 23)
        Me.ScI_X_T5X1.SySimTooltip = "SCI_X_T5X:PulseButton"
        Me.ScI_X_T5X1.TabIndex = 0
        Me.ScI_X_T5X1.Text = "T5"
        Me.ScI_X_T5X1.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.Sec_d60_PDI_Close_Reason1)
        Me.GroupBox5.Controls.Add(Me.T11out_PDI_Connection_Established1)
        Me.GroupBox5.Controls.Add(Me.T17out_PDI_Connection_Closed1)
        Me.GroupBox5.Controls.Add(Me.Label30)
        Me.GroupBox5.Controls.Add(Me.ScI_Sec_T27X1)
        Me.GroupBox5.Controls.Add(Me.Label29)
        Me.GroupBox5.Controls.Add(Me.Label28)
        Me.GroupBox5.Controls.Add(Me.Label27)
        Me.GroupBox5.Controls.Add(Me.ScI_Sec_D50X1)
        Me.GroupBox5.Location = New System.Drawing.Point(867, 12)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(281, 477)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Output Subsystem - Electronic Interlocking (Secondary)"
        '
        'T11out_PDI_Connection_Established1
        '
        Me.T11out_PDI_Connection_Established1.BackColor = System.Drawing.Color.DarkGray
        Me.T11out_PDI_Connection_Established1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T11out_PDI_Connection_Established1.Location = New System.Drawing.Point(9, 86)
        Me.T11out_PDI_Connection_Established1.Name = "T11out_PDI_Connection_Established1"
        Me.T11out_PDI_Connection_Established1.Size = New System.Drawing.Size(30, 30)
        Me.T11out_PDI_Connection_Established1.SySimTooltip = "T11out_PDI_Connection_Established:PulseIndicator"
        Me.T11out_PDI_Connection_Established1.TabIndex = 30
        Me.T11out_PDI_Connection_Established1.TabStop = False
        '
        'T17out_PDI_Connection_Closed1
        '
        Me.T17out_PDI_Connection_Closed1.BackColor = System.Drawing.Color.DarkGray
        Me.T17out_PDI_Connection_Closed1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.T17out_PDI_Connection_Closed1.Location = New System.Drawing.Point(9, 135)
        Me.T17out_PDI_Connection_Closed1.Name = "T17out_PDI_Connection_Closed1"
        Me.T17out_PDI_Connection_Closed1.Size = New System.Drawing.Size(30, 30)
        Me.T17out_PDI_Connection_Closed1.SySimTooltip = "T17out_PDI_Connection_Closed:PulseIndicator"
        Me.T17out_PDI_Connection_Closed1.TabIndex = 29
        Me.T17out_PDI_Connection_Closed1.TabStop = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(83, 252)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(140, 13)
        Me.Label30.TabIndex = 28
        Me.Label30.Text = "T27out_Check_Prim_Status"
        '
        'ScI_Sec_T27X1
        '
        Me.ScI_Sec_T27X1.BackColor = System.Drawing.Color.DarkGray
        Me.ScI_Sec_T27X1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ScI_Sec_T27X1.Location = New System.Drawing.Point(9, 243)
        Me.ScI_Sec_T27X1.Name = "ScI_Sec_T27X1"
        Me.ScI_Sec_T27X1.Size = New System.Drawing.Size(30, 30)
        Me.ScI_Sec_T27X1.SySimTooltip = "SCI_Sec_T27X:PulseIndicator"
        Me.ScI_Sec_T27X1.TabIndex = 27
        Me.ScI_Sec_T27X1.TabStop = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 25)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(155, 13)
        Me.Label29.TabIndex = 19
        Me.Label29.Text = "d50out_PDI_Connection_State"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(83, 98)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(185, 13)
        Me.Label28.TabIndex = 19
        Me.Label28.Text = "T11out_PDI_Connection_Established"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(83, 148)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(163, 13)
        Me.Label27.TabIndex = 23
        Me.Label27.Text = "T17out_PDI_Connection_Closed"
        '
        'ScI_Sec_D50X1
        '
        Me.ScI_Sec_D50X1.Location = New System.Drawing.Point(6, 41)
        Me.ScI_Sec_D50X1.Name = "ScI_Sec_D50X1"
        Me.ScI_Sec_D50X1.Size = New System.Drawing.Size(245, 20)
        Me.ScI_Sec_D50X1.SySimTooltip = "SCI_Sec_D50X:OutputTextBox"
        Me.ScI_Sec_D50X1.TabIndex = 0
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox6.Controls.Add(Me.TextBox1)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 382)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(560, 107)
        Me.GroupBox6.TabIndex = 6
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "GUI version"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(6, 16)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(271, 61)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Text = "Adjacent System Generic Interface Requirements" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
            "Iteration: 9" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
            "Model Version: 17" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
            "Date of delivery: 17.02.2022"
        '
        'SySimControlBar_GenericAdjacentSystem1
        '
        Me.SySimControlBar_GenericAdjacentSystem1.BackColor = System.Drawing.SystemColors.ControlText
        Me.SySimControlBar_GenericAdjacentSystem1.Location = New System.Drawing.Point(431, 495)
        Me.SySimControlBar_GenericAdjacentSystem1.Name = "SySimControlBar_GenericAdjacentSystem1"
        Me.SySimControlBar_GenericAdjacentSystem1.Size = New System.Drawing.Size(295, 42)
        Me.SySimControlBar_GenericAdjacentSystem1.TabIndex = 2
        '
        'Sec_d60_PDI_Close_Reason1
        '
        Me.Sec_d60_PDI_Close_Reason1.Location = New System.Drawing.Point(9, 203)
        Me.Sec_d60_PDI_Close_Reason1.Name = "Sec_d60_PDI_Close_Reason1"
        Me.Sec_d60_PDI_Close_Reason1.Size = New System.Drawing.Size(248, 20)
        Me.Sec_d60_PDI_Close_Reason1.SySimTooltip = "Sec_d60_PDI_Close_Reason:OutputTextBox"
        Me.Sec_d60_PDI_Close_Reason1.TabIndex = 31
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(9, 185)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(139, 13)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "d60out_PDI_Close_Reason"
        '
        'GenericAdjacentSystemForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.BackColor = System.Drawing.SystemColors.ControlText
        Me.ClientSize = New System.Drawing.Size(1160, 539)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.SySimControlBar_GenericAdjacentSystem1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "GenericAdjacentSystemForm"
        Me.Text = "GenericAdjacentSystem by PTC Integrity Modeler SySim"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.ScI_Prim_T27X1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ScI_Prim_T6X1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.T11out_PDI_Connection_Established1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.T17out_PDI_Connection_Closed1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ScI_Sec_T27X1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents ScI_Prim_D3X1 As GenericAdjacentSystemPackage.SCI_Prim_D3X
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents ScI_Prim_T22X1 As GenericAdjacentSystemPackage.SCI_Prim_T22X
    Friend WithEvents ScI_Prim_T21X1 As GenericAdjacentSystemPackage.SCI_Prim_T21X
    Friend WithEvents ScI_Prim_T20X1 As GenericAdjacentSystemPackage.SCI_Prim_T20X
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ScI_Prim_D4X1 As GenericAdjacentSystemPackage.SCI_Prim_D4X
    Friend WithEvents Label8 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents ScI_Prim_D50X1 As GenericAdjacentSystemPackage.SCI_Prim_D50X
    Friend WithEvents SySimControlBar_GenericAdjacentSystem1 As GenericAdjacentSystemPackage.SySimControlBar_GenericAdjacentSystem
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents ScI_Sec_T22X1 As GenericAdjacentSystemPackage.SCI_Sec_T22X
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents ScI_Sec_T21X1 As GenericAdjacentSystemPackage.SCI_Sec_T21X
    Friend WithEvents ScI_Sec_T20X1 As GenericAdjacentSystemPackage.SCI_Sec_T20X
    Friend WithEvents ScI_Sec_D4X1 As GenericAdjacentSystemPackage.SCI_Sec_D4X
    Friend WithEvents ScI_Sec_D3X1 As GenericAdjacentSystemPackage.SCI_Sec_D3X
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Label20 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents ScI_X_T10X1 As GenericAdjacentSystemPackage.SCI_X_T10X
    Friend WithEvents ScI_X_T5X1 As GenericAdjacentSystemPackage.SCI_X_T5X
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents Label28 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents ScI_Sec_D50X1 As GenericAdjacentSystemPackage.SCI_Sec_D50X
    Friend WithEvents Label29 As Label
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents ScI_Prim_D2X1 As GenericAdjacentSystemPackage.SCI_Prim_D2X
    Friend WithEvents ScI_Prim_T6X1 As GenericAdjacentSystemPackage.SCI_Prim_T6X
    Friend WithEvents ScI_Prim_T27X1 As GenericAdjacentSystemPackage.SCI_Prim_T27X
    Friend WithEvents Label35 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents ScI_Prim_T25X1 As GenericAdjacentSystemPackage.SCI_Prim_T25X
    Friend WithEvents Label31 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents ScI_Sec_T27X1 As GenericAdjacentSystemPackage.SCI_Sec_T27X
    Friend WithEvents Label38 As Label
    Friend WithEvents T45in_Reset_Severe_Error1 As GenericAdjacentSystemPackage.T45in_Reset_Severe_Error
    Friend WithEvents Label9 As Label
    Friend WithEvents D60out_PDI_Impermissible_Reason1 As GenericAdjacentSystemPackage.D60out_PDI_Impermissible_Reason
    Friend WithEvents Label7 As Label
    Friend WithEvents T2in_Prim_Status_Report_Completed1 As GenericAdjacentSystemPackage.T2in_Prim_Status_Report_Completed
    Friend WithEvents ScI_Sec_T24X1 As GenericAdjacentSystemPackage.SCI_Sec_T24X
    Friend WithEvents T1in_Sec_Status_Report_Completed1 As GenericAdjacentSystemPackage.T1in_Sec_Status_Report_Completed
    Friend WithEvents T11out_PDI_Connection_Established1 As GenericAdjacentSystemPackage.T11out_PDI_Connection_Established
    Friend WithEvents T17out_PDI_Connection_Closed1 As GenericAdjacentSystemPackage.T17out_PDI_Connection_Closed
    Friend WithEvents Label10 As Label
    Friend WithEvents Sec_d60_PDI_Close_Reason1 As GenericAdjacentSystemPackage.Sec_d60_PDI_Close_Reason
End Class
