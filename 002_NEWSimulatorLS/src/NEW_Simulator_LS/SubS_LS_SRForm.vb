Namespace NEW_Simulator_LS
Partial Public Class SubS_LS_SRForm
    Inherits PredefinedControls.OFormBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets any code in the same assembly read or replace this control. WithEvents lets a
    ''' Handles clause in any part of this partial class bind to the control's events. Assigning a
    ''' new instance to the field detaches those Handles bindings from the old control and attaches
    ''' them to the new one. Assigning Nothing leaves the handlers detached until another control is
    ''' assigned.
    ''' </summary>
    Friend WithEvents In_BL3_D71 As SubS_LS_SRPackage.In_BL3_D7
    ''' <summary>
    ''' The GroupBox and Label fields hold ordinary Windows Forms controls. Because they are
    ''' WithEvents, replacing one through its field carries its Handles-bound handlers over to the
    ''' replacement. Their text, position and nesting come from wherever the controls are created
    ''' and added to containers, not from these declarations.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox28 As System.Windows.Forms.GroupBox
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    ''' <summary>
    ''' From here on, most fields are typed to controls from SubS_LS_SRPackage. Each field can hold
    ''' only an instance of its declared type or a subclass of it. The declared type also decides
    ''' which events a Handles clause on the field may name, so changing a field's type can break
    ''' handlers that name events the new type lacks.
    ''' </summary>
    Friend WithEvents T25in_Luminosity1 As SubS_LS_SRPackage.t25in_Luminosity
    Friend WithEvents T23in_Signal_Aspect1 As SubS_LS_SRPackage.t23in_Signal_Aspect
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox25 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label73 As System.Windows.Forms.Label
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    ''' <summary>
    ''' These three fields share the D9out_Set prefix but have different types. A handler bound by
    ''' Handles to one of them fits another only if that other type raises an event with the same
    ''' name and a compatible signature.
    ''' </summary>
    Friend WithEvents D9out_Set_Luminosity1 As SubS_LS_SRPackage.D9out_Set_Luminosity
    Friend WithEvents D9out_Set_Intentionally1 As SubS_LS_SRPackage.D9out_Set_Intentionally
    Friend WithEvents D9out_Set_Signal1 As SubS_LS_SRPackage.D9out_Set_Signal
    Friend WithEvents T49in_Enable_Or_Connect_PDI_EfeS1 As SubS_LS_SRPackage.T49in_Enable_Or_Connect_PDI_EfeS
    Friend WithEvents T48in_Disable_Or_Disconnect_PDI_EfeS1 As SubS_LS_SRPackage.T48in_Disable_Or_Disconnect_PDI_EfeS
    Friend WithEvents T45in_Reset_Severe_Error1 As SubS_LS_SRPackage.T45in_Reset_Severe_Error
    ''' <summary>
    ''' If any of these fields is renamed, every Handles clause that names it must be renamed too,
    ''' or the partial class will not compile.
    ''' </summary>
    Friend WithEvents T44in_Initiate_Maintenance1 As SubS_LS_SRPackage.T44in_Initiate_Maintenance
    ''' <summary>
    ''' In_S_SCI_T22, T21 and T20 are different types from In_SCI_T22, T21 and T20 despite the
    ''' near-identical names. A field of one type cannot hold a control of the other, and each
    ''' In_S_SCI type is declared only once here.
    ''' </summary>
    Friend WithEvents In_S_SCI_T221 As SubS_LS_SRPackage.In_S_SCI_T22
    Friend WithEvents In_S_SCI_T211 As SubS_LS_SRPackage.In_S_SCI_T21
    Friend WithEvents In_S_SCI_T201 As SubS_LS_SRPackage.In_S_SCI_T20
    Friend WithEvents T47in_Con_Other_PDI_Version_Available1 As SubS_LS_SRPackage.T47in_Con_Other_PDI_Version_Available
    Friend WithEvents D39in_Con_Last_PDI_Version1 As SubS_LS_SRPackage.D39in_Con_Last_PDI_Version
    Friend WithEvents In_S_SCI_D41 As SubS_LS_SRPackage.In_S_SCI_D4
    Friend WithEvents In_S_SCI_D31 As SubS_LS_SRPackage.In_S_SCI_D3
    Friend WithEvents In_S_SCI_D21 As SubS_LS_SRPackage.In_S_SCI_D2
    Friend WithEvents In_EST_T71 As SubS_LS_SRPackage.In_EST_T7
    Friend WithEvents In_BL3_T51 As SubS_LS_SRPackage.In_BL3_T5
    Friend WithEvents In_EST_T41 As SubS_LS_SRPackage.In_EST_T4
    Friend WithEvents In_EST_T31 As SubS_LS_SRPackage.In_EST_T3
    Friend WithEvents In_EST_T21 As SubS_LS_SRPackage.In_EST_T2
    Friend WithEvents In_EST_T11 As SubS_LS_SRPackage.In_EST_T1
    ''' <summary>
    ''' The trailing digit is only part of the field name. In_SCI_T224 holds one In_SCI_T22 control,
    ''' just as each field ending in 1 holds one control of its type.
    ''' </summary>
    Friend WithEvents In_SCI_T224 As SubS_LS_SRPackage.In_SCI_T22
    Friend WithEvents In_SCI_T214 As SubS_LS_SRPackage.In_SCI_T21
    Friend WithEvents In_SCI_T204 As SubS_LS_SRPackage.In_SCI_T20
    Friend WithEvents In_SCI_D41 As SubS_LS_SRPackage.In_SCI_D4
    Friend WithEvents In_SCI_D31 As SubS_LS_SRPackage.In_SCI_D3
    Friend WithEvents In_S_SCI_D231 As SubS_LS_SRPackage.In_S_SCI_D23
    ''' <summary>
    ''' A value assigned to a field must convert to the field's declared type. A mismatch is
    ''' rejected at compile time when the static types are incompatible, or raises
    ''' InvalidCastException at run time when a narrowing conversion is allowed.
    ''' </summary>
    Friend WithEvents In_EST_T101 As SubS_LS_SRPackage.In_EST_T10
    Friend WithEvents In_SCI_T51 As SubS_LS_SRPackage.In_SCI_T5
    Friend WithEvents Out_SCI_D101 As SubS_LS_SRPackage.Out_SCI_D10
    Friend WithEvents D52out_EST_EfeS_init_SubState1 As SubS_LS_SRPackage.d52out_EST_EfeS_init_SubState
    Friend WithEvents Out_EST_D181 As SubS_LS_SRPackage.Out_EST_D18
    Friend WithEvents Out_SCI_T121 As SubS_LS_SRPackage.Out_SCI_T12
    Friend WithEvents Out_S_SCI_D501 As SubS_LS_SRPackage.Out_S_SCI_D50
    Friend WithEvents D60out_PDI_Impermissible_Reason1 As SubS_LS_SRPackage.D60out_PDI_Impermissible_Reason
    Friend WithEvents T46out_Con_Other_PDI_Version_Request1 As SubS_LS_SRPackage.T46out_Con_Other_PDI_Version_Request
    Friend WithEvents Out_S_SCI_T121 As SubS_LS_SRPackage.Out_S_SCI_T12
    Friend WithEvents Out_S_SCI_T61 As SubS_LS_SRPackage.Out_S_SCI_T6
    ''' <summary>
    ''' In_EST_D441 is declared among the Out_ fields. The order of field declarations has no effect
    ''' on tab order, z-order or layout, which follow the order controls are added to their
    ''' containers and the properties set on them.
    ''' </summary>
    Friend WithEvents In_EST_D441 As SubS_LS_SRPackage.In_EST_D44
    Friend WithEvents Out_BL4_DT81 As SubS_LS_SRPackage.Out_BL4_DT8
    Friend WithEvents Out_BL4_DT7_21 As SubS_LS_SRPackage.Out_BL4_DT7_2
    Friend WithEvents Out_BL4_DT7_11 As SubS_LS_SRPackage.Out_BL4_DT7_1
    ''' <summary>
    ''' Every field here is Nothing until something assigns it. Code that reads these controls
    ''' before they are created, or after they are set to Nothing, must allow for a Nothing value or
    ''' it will raise NullReferenceException.
    ''' </summary>
    Friend WithEvents Label13 As System.Windows.Forms.Label

    ''' <summary>
    ''' Private and not WithEvents, so it is reachable only inside this class and no Handles clause
    ''' can bind to it.
    ''' </summary>
    Private TheToolTip As ToolTip
    ''' <summary>
    ''' Private and not WithEvents, so no Handles clause can bind to SimMaster's events; any handler
    ''' for them has to be attached with AddHandler. While such a handler stays attached, SimMaster
    ''' holds a reference to this form and keeps it reachable until RemoveHandler is called. If the
    ''' field is replaced, handlers on the old instance stay attached to it and are not moved to the
    ''' new one.
    ''' </summary>
    Private SimMaster As SubS_LS_SRPackage.SubS_LS_SRSimMaster

End Class
End Namespace
