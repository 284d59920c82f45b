' Declares the controls of the SubS_LC_SR simulator window and ties that window to a
' SubS_LC_SRSimMaster when the form is constructed. Construction runs in a fixed sequence.
' InitializeComponent runs first, then one shared tooltip is created. The simulator object is then
' given this form and taken through Build, CompleteBuild, Bind and Check, and the inherited
' ApplyStyles runs last. The controls are Friend WithEvents fields, so code elsewhere in the
' assembly can reach them and Handles clauses can attach to their events. The single tooltip is
' handed out through GetTheToolTip to any code holding the form.
Imports System
Imports VB = Microsoft.VisualBasic
Imports System.ComponentModel
Imports System.Windows.Forms
Imports SMSupport
Namespace Simulator_LC
''' <summary>
''' Code behind partial class for the Form containing the GUI 
''' for the SubS_LC_SR Simulator
''' </summary>
''' <remarks></remarks>
Partial Public Class SubS_LC_SRForm
    Inherits PredefinedControls.OFormBase

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This is the only field typed as a control bar from SubS_LC_SRPackage. Like every field below
    ''' it, it is declared Friend WithEvents. Any Handles clause naming it is attached to whatever
    ''' control the field currently holds, and the handlers move to the new control if the field is
    ''' reassigned.
    ''' </summary>
    Friend WithEvents SySimControlBar_SubS_LX_SR1 As SubS_LC_SRPackage.SySimControlBar_SubS_LC_SR
    ''' <summary>
    ''' Panel1, the two TabControls and their TabPages are the standard WinForms containers. Where a
    ''' control appears on screen, and its tab order, depend on how it is added to these containers
    ''' and on its TabIndex, not on the order of the declarations in this class.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Fields typed from SubS_LC_SRPackage are the simulator's own controls, mixed in with plain
    ''' Label and GroupBox fields. Most such field names are the type name with a counter appended,
    ''' for example Out_S_SCI_LC_DT111 holds an Out_S_SCI_LC_DT11. The As clause, not the field
    ''' name, is the reliable guide to what a field holds.
    ''' </summary>
    Friend WithEvents Out_S_SCI_LC_DT111 As SubS_LC_SRPackage.Out_S_SCI_LC_DT11
    Friend WithEvents Out_S_SCI_LC_T111 As SubS_LC_SRPackage.Out_S_SCI_LC_T11
    Friend WithEvents Out_S_SCI_LC_DT101 As SubS_LC_SRPackage.Out_S_SCI_LC_DT10
    Friend WithEvents Out_S_SCI_LC_T101 As SubS_LC_SRPackage.Out_S_SCI_LC_T10
    Friend WithEvents Out_S_SCI_LC_T91 As SubS_LC_SRPackage.Out_S_SCI_LC_T9
    Friend WithEvents Out_S_SCI_LC_DT81 As SubS_LC_SRPackage.Out_S_SCI_LC_DT8
    Friend WithEvents Out_S_SCI_LC_T81 As SubS_LC_SRPackage.Out_S_SCI_LC_T8
    Friend WithEvents Out_S_SCI_LC_T71 As SubS_LC_SRPackage.Out_S_SCI_LC_T7
    ''' <summary>
    ''' Labels and group boxes carry no simulator logic in this class. They are declared WithEvents
    ''' like the rest, which has no effect while no handler refers to them.
    ''' </summary>
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Out_S_SCI_LC_T61 As SubS_LC_SRPackage.Out_S_SCI_LC_T6
    Friend WithEvents Out_S_SCI_LC_T51 As SubS_LC_SRPackage.Out_S_SCI_LC_T5
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Out_S_SCI_LC_DT51 As SubS_LC_SRPackage.Out_S_SCI_LC_DT5
    Friend WithEvents Out_d911 As SubS_LC_SRPackage.Out_d91
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents Out_D801 As SubS_LC_SRPackage.Out_D80
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox25 As System.Windows.Forms.GroupBox
    Friend WithEvents Out_S_SCI_d501 As SubS_LC_SRPackage.Out_S_SCI_d50
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Out_F_EST_D511 As SubS_LC_SRPackage.Out_F_EST_D51
    Friend WithEvents Out_F_EST_d521 As SubS_LC_SRPackage.Out_F_EST_d52
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents Out_F_SCI_T121 As SubS_LC_SRPackage.Out_F_SCI_T12
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The appended counter is not always 1. Out_S_SCI_LC_DT1042 holds an Out_S_SCI_LC_DT104, and
    ''' In_S_SCI_LC_T32 further down holds an In_S_SCI_LC_T3. When matching a field to its type,
    ''' strip only the trailing counter digit.
    ''' </summary>
    Friend WithEvents Out_S_SCI_LC_DT1042 As SubS_LC_SRPackage.Out_S_SCI_LC_DT104
    Friend WithEvents GroupBox24 As System.Windows.Forms.GroupBox
    Friend WithEvents Out_S_SCI_DD601 As SubS_LC_SRPackage.Out_S_SCI_DD60
    Friend WithEvents T46out_Con_Other_PDI_Version_Request1 As SubS_LC_SRPackage.T46out_Con_Other_PDI_Version_Request
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents GroupBox26 As System.Windows.Forms.GroupBox
    Friend WithEvents Out_S_SCI_T61 As SubS_LC_SRPackage.Out_S_SCI_T6
    Friend WithEvents Out_S_SCI_T121 As SubS_LC_SRPackage.Out_S_SCI_T12
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' TabControl1 is separate from TabControl2. A WinForms control has a single parent, so any
    ''' control here sits under at most one of the two tab controls, through one of its TabPages.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents D67in_Con_Use_Isolation1 As SubS_LC_SRPackage.D67in_Con_Use_Isolation
    Friend WithEvents D65in_Con_Use_Pre_Activation1 As SubS_LC_SRPackage.D65in_Con_Use_Pre_Activation
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents In_F_LC_D1991 As SubS_LC_SRPackage.In_F_LC_D199
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents In_F_LC_D1981 As SubS_LC_SRPackage.In_F_LC_D198
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents In_F_LC_D661 As SubS_LC_SRPackage.In_F_LC_D66
    Friend WithEvents In_F_LC_D681 As SubS_LC_SRPackage.In_F_LC_D68
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents In_F_SCI_LC_DT1181 As SubS_LC_SRPackage.In_F_SCI_LC_D108
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents In_F_LC_D641 As SubS_LC_SRPackage.In_F_LC_D64
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents In_F_LC_D631 As SubS_LC_SRPackage.In_F_LC_D63
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents In_F_LC_D621 As SubS_LC_SRPackage.In_F_LC_D62
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents In_F_LC_D611 As SubS_LC_SRPackage.In_F_LC_D61
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents In_D821 As SubS_LC_SRPackage.In_D82
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents In_D811 As SubS_LC_SRPackage.In_D81
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents In_F_LC_DT301 As SubS_LC_SRPackage.In_F_LC_DT30
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents In_F_SCI_LC_DT1081 As SubS_LC_SRPackage.In_F_SCI_LC_DT108
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents In_S_SCI_LC_DT31 As SubS_LC_SRPackage.In_S_SCI_LC_DT3
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents In_S_SCI_LC_DT41 As SubS_LC_SRPackage.In_S_SCI_LC_DT4
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents In_S_SCI_LC_T41 As SubS_LC_SRPackage.In_S_SCI_LC_T4
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents In_S_SCI_LC_T21 As SubS_LC_SRPackage.In_S_SCI_LC_T2
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents In_S_SCI_LC_T32 As SubS_LC_SRPackage.In_S_SCI_LC_T3
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents In_S_SCI_LC_DT11 As SubS_LC_SRPackage.In_S_SCI_LC_DT1
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents In_S_SCI_LC_T11 As SubS_LC_SRPackage.In_S_SCI_LC_T1
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents In_SMI_T101 As SubS_LC_SRPackage.In_SMI_T10
    Friend WithEvents In_SMI_T91 As SubS_LC_SRPackage.In_SMI_T9
    Friend WithEvents In_SMI_T81 As SubS_LC_SRPackage.In_SMI_T8
    Friend WithEvents In_SMI_T71 As SubS_LC_SRPackage.In_SMI_T7
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents In_F_EST_D201 As SubS_LC_SRPackage.In_F_EST_D20
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents T49in_Enable_Or_Connect_PDI_EfeS1 As SubS_LC_SRPackage.T49in_Enable_Or_Connect_PDI_EfeS
    Friend WithEvents T48in_Disable_Or_Disconnect_PDI_EfeS1 As SubS_LC_SRPackage.T48in_Disable_Or_Disconnect_PDI_EfeS
    Friend WithEvents T45in_Reset_Severe_Error1 As SubS_LC_SRPackage.T45in_Reset_Severe_Error
    Friend WithEvents T44in_Initiate_Maintenance1 As SubS_LC_SRPackage.T44in_Initiate_Maintenance
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox28 As System.Windows.Forms.GroupBox
    Friend WithEvents In_S_SCI_T221 As SubS_LC_SRPackage.In_S_SCI_T22
    Friend WithEvents In_S_SCI_T211 As SubS_LC_SRPackage.In_S_SCI_T21
    Friend WithEvents In_S_SCI_T201 As SubS_LC_SRPackage.In_S_SCI_T20
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents T47in_Con_Other_PDI_Version_Available1 As SubS_LC_SRPackage.T47in_Con_Other_PDI_Version_Available
    Friend WithEvents D4in_Con_Checksum_Data1 As SubS_LC_SRPackage.D4in_Con_Checksum_Data
    Friend WithEvents D3in_Con_PDI_Version1 As SubS_LC_SRPackage.D3in_Con_PDI_Version
    Friend WithEvents D2in_Con_tmax_PDI_Connection1 As SubS_LC_SRPackage.D2in_Con_tmax_PDI_Connection
    Friend WithEvents In_S_SCI_D391 As SubS_LC_SRPackage.In_S_SCI_D39
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents In_F_EST_T71 As SubS_LC_SRPackage.In_F_EST_T7
    Friend WithEvents In_F_EST_T51 As SubS_LC_SRPackage.In_F_EST_T5
    Friend WithEvents In_F_EST_T41 As SubS_LC_SRPackage.In_F_EST_T4
    Friend WithEvents In_F_EST_T31 As SubS_LC_SRPackage.In_F_EST_T3
    Friend WithEvents In_F_EST_T21 As SubS_LC_SRPackage.In_F_EST_T2
    Friend WithEvents In_F_EST_T11 As SubS_LC_SRPackage.In_F_EST_T1
    Friend WithEvents In_F_EST_D211 As SubS_LC_SRPackage.In_F_EST_D21
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents In_F_SCI_T221 As SubS_LC_SRPackage.In_F_SCI_T22
    Friend WithEvents In_F_SCI_T211 As SubS_LC_SRPackage.In_F_SCI_T21
    Friend WithEvents In_F_SCI_T201 As SubS_LC_SRPackage.In_F_SCI_T20
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents In_S_SCI_D41 As SubS_LC_SRPackage.In_S_SCI_D4
    Friend WithEvents In_S_SCI_D31 As SubS_LC_SRPackage.In_S_SCI_D3
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox23 As System.Windows.Forms.GroupBox
    Friend WithEvents In_S_SCI_T101 As SubS_LC_SRPackage.In_S_SCI_T10
    Friend WithEvents In_S_SCI_T51 As SubS_LC_SRPackage.In_S_SCI_T5
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Out_S_SCI_LC_DT711 As SubS_LC_SRPackage.Out_S_SCI_LC_DT71
    Friend WithEvents Out_S_SCI_LC_DT721 As SubS_LC_SRPackage.Out_S_SCI_LC_DT72
    Friend WithEvents Out_S_SCI_LC_DT621 As SubS_LC_SRPackage.Out_S_SCI_LC_DT62
    Friend WithEvents Out_S_SCI_LC_DT611 As SubS_LC_SRPackage.Out_S_SCI_LC_DT61
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents T34out1 As SubS_LC_SRPackage.T34out
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents T33out1 As SubS_LC_SRPackage.T33out
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents T32out1 As SubS_LC_SRPackage.T32out
    Friend WithEvents T31out1 As SubS_LC_SRPackage.T31out
    Friend WithEvents T60in1 As SubS_LC_SRPackage.T60in
    Friend WithEvents Out_S_SCI_d601 As SubS_LC_SRPackage.Out_S_SCI_d60
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents In_F_LC_D321 As SubS_LC_SRPackage.In_F_LC_D32
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents In_F_LC_D331 As SubS_LC_SRPackage.In_F_LC_D33
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents In_F_LC_D311 As SubS_LC_SRPackage.In_F_LC_D31
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents In_F_LC_D831 As SubS_LC_SRPackage.In_F_LC_D83
    Friend WithEvents In_F_SCI_LC_D551 As SubS_LC_SRPackage.In_F_SCI_LC_D55
    Friend WithEvents Label77 As System.Windows.Forms.Label

#Region "Private Members"

    'le tooltip
    Private TheToolTip As ToolTip

    'une référence au simulateur
    Private SimMaster As SubS_LC_SRPackage.SubS_LC_SRSimMaster
#End Region

    ''' <summary>
    ''' The constructor sets up the whole form. If InitializeComponent, any SimMaster step or
    ''' ApplyStyles throws, the exception leaves New and the caller receives no form reference.
    ''' Neither this constructor nor GetTheToolTip touches a control field directly; the controls
    ''' are reached only through InitializeComponent, SimMaster and ApplyStyles.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' The tooltip is created after InitializeComponent but before SimMaster exists. A call to
        ' GetTheToolTip made from the SimMaster constructor or any of its four steps therefore
        ' gets a live ToolTip instead of Nothing. None of the fields above has an initializer, so
        ' each is Nothing until something assigns it, which is why InitializeComponent comes
        ' first.
        TheToolTip = New ToolTip
        ' Build, CompleteBuild, Bind and Check must stay in this order.
        SimMaster = New SubS_LC_SRPackage.SubS_LC_SRSimMaster(Me)
        ' Me is passed to SimMaster before Build is called, so the simulator holds this form from
        ' its first step on. Keeping it in a private field keeps the simulator reachable for as
        ' long as the form itself is.
        SimMaster.Build()
        SimMaster.CompleteBuild()
        SimMaster.Bind()
        ' Check is the last of the four steps, so whatever it inspects reflects the combined state
        ' left by Build, CompleteBuild and Bind. Moving it earlier would make it see a partly
        ' built simulator.
        SimMaster.Check()
        ' ApplyStyles is inherited from OFormBase and receives the simulator name as a fixed
        ' string literal. It runs only after all four SimMaster steps have returned, so it applies
        ' to the form as those steps left it. Renaming the simulator does not update this literal.
        ApplyStyles("SubS_LC_SR")
    End Sub

    ''' <summary>
    ''' This is the public accessor for the private tooltip. It returns the same instance on every
    ''' call, so all callers share one ToolTip. Text set through it for a given control replaces any
    ''' text set earlier for that control.
    ''' </summary>
    Public Function GetTheToolTip() As ToolTip
        ' The result is Nothing only for a caller that runs before the constructor's tooltip
        ' assignment, such as code reached from within InitializeComponent. From the moment
        ' SimMaster is created onward, it is always the instance made in the constructor.
        Return TheToolTip
    End Function

End Class
End Namespace
