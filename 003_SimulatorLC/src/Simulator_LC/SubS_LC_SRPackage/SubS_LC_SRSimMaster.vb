' Sets up the simulation master for the SubS_LC_SR subsystem, which ties the controls of a Windows
' form and a set of simulation blocks into one run. Each role is declared as a pair: a
' TSimRoleAccessorOne that carries the role name as a string, followed by a typed field of the
' same name. The constructor registers every role name with the factory and records errors in
' ErrorList. Build is marked as phase 1 and turns suitable form controls into simulation cores.
' CompleteBuild then finds the control bar among those cores, wires its buttons, creates the
' initial instances (but only if ErrorList holds no errors) and copies tooltips onto the controls.
' Option Strict Off is required, because several steps rely on implicit narrowing conversions or
' on late-bound member access through Object.
Option Strict Off
Imports System.ComponentModel
Imports SySimFWK
Imports PredefinedControls
Imports EULYNX_Profile
Imports SMSupport.SMSupport


Namespace Simulator_LC.SubS_LC_SRPackage
    ''' <summary>
    ''' Master class for this subsystem, derived from OSimMaster. It owns the role accessors below,
    ''' the typed form reference and a private sorted list that InstanceFactory reads. Members such
    ''' as TheForm, TheControlBar, ErrorList and the Do* handlers are used here but come from the
    ''' base class.
    ''' </summary>
    Public Class SubS_LC_SRSimMaster
        Inherits OSimMaster

    '   Instance declarations 
        Dim In_SMI_T7Accessor As New TSimRoleAccessorOne(Me, "In_SMI_T7", 1, 1)
        ''' <summary>
        ''' Pattern for every role that follows: an accessor is constructed with Me and the role
        ''' name as a string, then a typed field with the identical name is declared. The string
        ''' passed to the accessor must match the name registered in the constructor. The typed
        ''' fields are not assigned anywhere in this class, so code here does not read their values.
        ''' </summary>
        Dim In_SMI_T7 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim In_SMI_T8Accessor As New TSimRoleAccessorOne(Me, "In_SMI_T8", 1, 1)
        Dim In_SMI_T8 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim In_SMI_T9Accessor As New TSimRoleAccessorOne(Me, "In_SMI_T9", 1, 1)
        Dim In_SMI_T9 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim In_SMI_T10Accessor As New TSimRoleAccessorOne(Me, "In_SMI_T10", 1, 1)
        Dim In_SMI_T10 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim In_F_EST_T1Accessor As New TSimRoleAccessorOne(Me, "In_F_EST_T1", 1, 1)
        Dim In_F_EST_T1 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim In_F_EST_T2Accessor As New TSimRoleAccessorOne(Me, "In_F_EST_T2", 1, 1)
        Dim In_F_EST_T2 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim In_F_EST_T5Accessor As New TSimRoleAccessorOne(Me, "In_F_EST_T5", 1, 1)
        Dim In_F_EST_T5 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim In_F_EST_T3Accessor As New TSimRoleAccessorOne(Me, "In_F_EST_T3", 1, 1)
        Dim In_F_EST_T3 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim In_F_EST_T4Accessor As New TSimRoleAccessorOne(Me, "In_F_EST_T4", 1, 1)
        Dim In_F_EST_T4 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim In_F_EST_T7Accessor As New TSimRoleAccessorOne(Me, "In_F_EST_T7", 1, 1)
        Dim In_F_EST_T7 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim In_F_EST_D20Accessor As New TSimRoleAccessorOne(Me, "In_F_EST_D20", 1, 1)
        ''' <summary>
        ''' BoolSlider, InputTextBox, InputIntegerBox and InputComboBox roles have In names, while
        ''' OutputTextBox and PulseIndicator roles have Out names. PulseButton roles also have In
        ''' names, so the control type shows which way each role's value goes on the form.
        ''' </summary>
        Dim In_F_EST_D20 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
        Dim Out_F_EST_D51Accessor As New TSimRoleAccessorOne(Me, "Out_F_EST_D51", 1, 1)
        Dim Out_F_EST_D51 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Dim Out_F_SCI_T12Accessor As New TSimRoleAccessorOne(Me, "Out_F_SCI_T12", 1, 1)
        Dim Out_F_SCI_T12 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
        Dim In_S_SCI_D23Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_D23", 1, 1)
        Dim In_S_SCI_D23 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
        Dim In_S_SCI_D3Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_D3", 1, 1)
        Dim In_S_SCI_D3 As EULYNX_Profile.Controls.InputTextBox.InputTextBox
        Dim In_S_SCI_D4Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_D4", 1, 1)
        Dim In_S_SCI_D4 As EULYNX_Profile.Controls.InputTextBox.InputTextBox
        Dim In_S_SCI_LC_T1Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_LC_T1", 1, 1)
        Dim In_S_SCI_LC_T1 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim In_S_SCI_LC_T2Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_LC_T2", 1, 1)
        Dim In_S_SCI_LC_T2 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim In_S_SCI_LC_T3Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_LC_T3", 1, 1)
        Dim In_S_SCI_LC_T3 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim In_S_SCI_LC_T4Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_LC_T4", 1, 1)
        Dim In_S_SCI_LC_T4 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim In_S_SCI_LC_DT1Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_LC_DT1", 1, 1)
        Dim In_S_SCI_LC_DT1 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
        Dim In_S_SCI_LC_DT4Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_LC_DT4", 1, 1)
        Dim In_S_SCI_LC_DT4 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
        Dim Out_S_SCI_LC_T5Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_LC_T5", 1, 1)
        Dim Out_S_SCI_LC_T5 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
        Dim Out_S_SCI_LC_T6Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_LC_T6", 1, 1)
        Dim Out_S_SCI_LC_T6 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
        Dim Out_S_SCI_LC_T7Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_LC_T7", 1, 1)
        Dim Out_S_SCI_LC_T7 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
        Dim Out_S_SCI_LC_T8Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_LC_T8", 1, 1)
        Dim Out_S_SCI_LC_T8 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
        Dim Out_S_SCI_LC_T9Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_LC_T9", 1, 1)
        Dim Out_S_SCI_LC_T9 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
        Dim Out_S_SCI_LC_T10Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_LC_T10", 1, 1)
        Dim Out_S_SCI_LC_T10 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
        Dim Out_S_SCI_LC_T11Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_LC_T11", 1, 1)
        Dim Out_S_SCI_LC_T11 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
        Dim Out_S_SCI_LC_DT5Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_LC_DT5", 1, 1)
        Dim Out_S_SCI_LC_DT5 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Dim Out_S_SCI_LC_DT61Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_LC_DT61", 1, 1)
        Dim Out_S_SCI_LC_DT61 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Dim Out_S_SCI_LC_DT72Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_LC_DT72", 1, 1)
        Dim Out_S_SCI_LC_DT72 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Dim Out_S_SCI_LC_DT8Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_LC_DT8", 1, 1)
        Dim Out_S_SCI_LC_DT8 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Dim Out_S_SCI_LC_DT10Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_LC_DT10", 1, 1)
        Dim Out_S_SCI_LC_DT10 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Dim Out_S_SCI_LC_DT11Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_LC_DT11", 1, 1)
        Dim Out_S_SCI_LC_DT11 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Dim In_F_SCI_LC_DT108Accessor As New TSimRoleAccessorOne(Me, "In_F_SCI_LC_DT108", 1, 1)
        Dim In_F_SCI_LC_DT108 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
        Dim Out_S_SCI_LC_DT104Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_LC_DT104", 1, 1)
        Dim Out_S_SCI_LC_DT104 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Dim In_F_LC_D63Accessor As New TSimRoleAccessorOne(Me, "In_F_LC_D63", 1, 1)
        Dim In_F_LC_D63 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
        Dim In_F_LC_D64Accessor As New TSimRoleAccessorOne(Me, "In_F_LC_D64", 1, 1)
        Dim In_F_LC_D64 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
        Dim In_F_LC_D61Accessor As New TSimRoleAccessorOne(Me, "In_F_LC_D61", 1, 1)
        ''' <summary>
        ''' This role and In_F_LC_D62 use an InputIntegerBox, while the neighbouring D-numbered
        ''' roles use sliders or combo boxes, so each value's input control is chosen per role and
        ''' not per name prefix.
        ''' </summary>
        Dim In_F_LC_D61 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
        Dim In_F_LC_D62Accessor As New TSimRoleAccessorOne(Me, "In_F_LC_D62", 1, 1)
        Dim In_F_LC_D62 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
        Dim In_F_LC_DT30Accessor As New TSimRoleAccessorOne(Me, "In_F_LC_DT30", 1, 1)
        Dim In_F_LC_DT30 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
        Dim In_F_SCI_LC_D108Accessor As New TSimRoleAccessorOne(Me, "In_F_SCI_LC_D108", 1, 1)
        Dim In_F_SCI_LC_D108 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
        Dim In_F_LC_D66Accessor As New TSimRoleAccessorOne(Me, "In_F_LC_D66", 1, 1)
        Dim In_F_LC_D66 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
        Dim In_F_LC_D68Accessor As New TSimRoleAccessorOne(Me, "In_F_LC_D68", 1, 1)
        Dim In_F_LC_D68 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
        Dim In_S_SCI_LC_DT3Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_LC_DT3", 1, 1)
        Dim In_S_SCI_LC_DT3 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
        Dim Block1Accessor As New TSimRoleAccessorOne(Me, "Block1", 1, 1)
        ''' <summary>
        ''' Block1 to Block9, together with F_EST, Hilf, F_SCI and S_SCI, are typed as classes from
        ''' Simulation_Package and not as form controls. They are still registered through the same
        ''' AddDescriptors call as the controls.
        ''' </summary>
        Dim Block1 As Simulation_Package.F_Control_Local_Operation
        Dim Block2Accessor As New TSimRoleAccessorOne(Me, "Block2", 1, 1)
        Dim Block2 As Simulation_Package.F_SCI_LC_Receive
        Dim Block3Accessor As New TSimRoleAccessorOne(Me, "Block3", 1, 1)
        Dim Block3 As Simulation_Package.F_SCI_LC_Report
        Dim Block4Accessor As New TSimRoleAccessorOne(Me, "Block4", 1, 1)
        Dim Block4 As Simulation_Package.S_SCI_LC_Command
        Dim Block5Accessor As New TSimRoleAccessorOne(Me, "Block5", 1, 1)
        Dim Block5 As Simulation_Package.S_SCI_LC_Receive
        Dim Block6Accessor As New TSimRoleAccessorOne(Me, "Block6", 1, 1)
        Dim Block6 As Simulation_Package.F_Monitor_Time_Values
        Dim Block7Accessor As New TSimRoleAccessorOne(Me, "Block7", 1, 1)
        Dim Block7 As Simulation_Package.F_Observe_Detection_Element
        Dim Block8Accessor As New TSimRoleAccessorOne(Me, "Block8", 1, 1)
        Dim Block8 As Simulation_Package.F_Observe_Failure_State
        Dim Block9Accessor As New TSimRoleAccessorOne(Me, "Block9", 1, 1)
        Dim Block9 As Simulation_Package.F_Observe_LCPF
        Dim In_F_LC_D199Accessor As New TSimRoleAccessorOne(Me, "In_F_LC_D199", 1, 1)
        Dim In_F_LC_D199 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
        Dim In_F_LC_D198Accessor As New TSimRoleAccessorOne(Me, "In_F_LC_D198", 1, 1)
        Dim In_F_LC_D198 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
        Dim Out_F_SCI_D2Accessor As New TSimRoleAccessorOne(Me, "Out_F_SCI_D2", 1, 1)
        Dim Out_F_SCI_D2 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Dim Out_d91Accessor As New TSimRoleAccessorOne(Me, "Out_d91", 1, 1)
        Dim Out_d91 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Dim In_D82Accessor As New TSimRoleAccessorOne(Me, "In_D82", 1, 1)
        Dim In_D82 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
        Dim In_D81Accessor As New TSimRoleAccessorOne(Me, "In_D81", 1, 1)
        Dim In_D81 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
        Dim Out_D80Accessor As New TSimRoleAccessorOne(Me, "Out_D80", 1, 1)
        Dim Out_D80 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Dim IN_D60Accessor As New TSimRoleAccessorOne(Me, "IN_D60", 1, 1)
        Dim IN_D60 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
        Dim F_ESTAccessor As New TSimRoleAccessorOne(Me, "F_EST", 1, 1)
        ''' <summary>
        ''' F_EST, F_SCI and S_SCI are each typed with their own Simulation_Package class and
        ''' declared among the control roles, apart from the numbered Block fields.
        ''' </summary>
        Dim F_EST As Simulation_Package.F_EST_EfeS
        Dim HilfAccessor As New TSimRoleAccessorOne(Me, "Hilf", 1, 1)
        Dim Hilf As Simulation_Package.Hilfsblock
        Dim In_F_EST_D21Accessor As New TSimRoleAccessorOne(Me, "In_F_EST_D21", 1, 1)
        Dim In_F_EST_D21 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
        Dim Out_F_EST_d52Accessor As New TSimRoleAccessorOne(Me, "Out_F_EST_d52", 1, 1)
        Dim Out_F_EST_d52 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Dim F_SCIAccessor As New TSimRoleAccessorOne(Me, "F_SCI", 1, 1)
        Dim F_SCI As Simulation_Package.F_SCI_EfeS_Sec
        Dim In_S_SCI_T5Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_T5", 1, 1)
        Dim In_S_SCI_T5 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim In_S_SCI_T10Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_T10", 1, 1)
        Dim In_S_SCI_T10 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim Out_S_SCI_d50Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_d50", 1, 1)
        Dim Out_S_SCI_d50 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Dim S_SCIAccessor As New TSimRoleAccessorOne(Me, "S_SCI", 1, 1)
        Dim S_SCI As Simulation_Package.S_SCI_EfeS_Prim
        Dim In_S_SCI_D39Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_D39", 1, 1)
        Dim In_S_SCI_D39 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
        Dim Out_S_SCI_DD60Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_DD60", 1, 1)
        Dim Out_S_SCI_DD60 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Dim Out_S_SCI_T6Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_T6", 1, 1)
        Dim Out_S_SCI_T6 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
        Dim Out_S_SCI_T12Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_T12", 1, 1)
        Dim Out_S_SCI_T12 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
        Dim In_S_SCI_T20Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_T20", 1, 1)
        Dim In_S_SCI_T20 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim T44in_Initiate_MaintenanceAccessor As New TSimRoleAccessorOne(Me, "T44in_Initiate_Maintenance", 1, 1)
        ''' <summary>
        ''' Roles from T44in to T49in and from D2in to D4in have names that start with a
        ''' letter-number prefix and not with In_ or Out_. They are registered like any other role,
        ''' so a renaming scheme must not assume that every role starts with In_ or Out_.
        ''' </summary>
        Dim T44in_Initiate_Maintenance As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim T45in_Reset_Severe_ErrorAccessor As New TSimRoleAccessorOne(Me, "T45in_Reset_Severe_Error", 1, 1)
        Dim T45in_Reset_Severe_Error As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim T46out_Con_Other_PDI_Version_RequestAccessor As New TSimRoleAccessorOne(Me, "T46out_Con_Other_PDI_Version_Request", 1, 1)
        Dim T46out_Con_Other_PDI_Version_Request As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
        Dim T47in_Con_Other_PDI_Version_AvailableAccessor As New TSimRoleAccessorOne(Me, "T47in_Con_Other_PDI_Version_Available", 1, 1)
        Dim T47in_Con_Other_PDI_Version_Available As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim T48in_Disable_Or_Disconnect_PDI_EfeSAccessor As New TSimRoleAccessorOne(Me, "T48in_Disable_Or_Disconnect_PDI_EfeS", 1, 1)
        Dim T48in_Disable_Or_Disconnect_PDI_EfeS As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim T49in_Enable_Or_Connect_PDI_EfeSAccessor As New TSimRoleAccessorOne(Me, "T49in_Enable_Or_Connect_PDI_EfeS", 1, 1)
        Dim T49in_Enable_Or_Connect_PDI_EfeS As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim D2in_Con_tmax_PDI_ConnectionAccessor As New TSimRoleAccessorOne(Me, "D2in_Con_tmax_PDI_Connection", 1, 1)
        Dim D2in_Con_tmax_PDI_Connection As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
        Dim D3in_Con_PDI_VersionAccessor As New TSimRoleAccessorOne(Me, "D3in_Con_PDI_Version", 1, 1)
        Dim D3in_Con_PDI_Version As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
        Dim D4in_Con_Checksum_DataAccessor As New TSimRoleAccessorOne(Me, "D4in_Con_Checksum_Data", 1, 1)
        Dim D4in_Con_Checksum_Data As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
        Dim In_S_SCI_T21Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_T21", 1, 1)
        Dim In_S_SCI_T21 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim In_S_SCI_T22Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_T22", 1, 1)
        Dim In_S_SCI_T22 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim In_F_SCI_T20Accessor As New TSimRoleAccessorOne(Me, "In_F_SCI_T20", 1, 1)
        Dim In_F_SCI_T20 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim In_F_SCI_T21Accessor As New TSimRoleAccessorOne(Me, "In_F_SCI_T21", 1, 1)
        Dim In_F_SCI_T21 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim In_F_SCI_T22Accessor As New TSimRoleAccessorOne(Me, "In_F_SCI_T22", 1, 1)
        Dim In_F_SCI_T22 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim D67in_Con_Use_IsolationAccessor As New TSimRoleAccessorOne(Me, "D67in_Con_Use_Isolation", 1, 1)
        Dim D67in_Con_Use_Isolation As EULYNX_Profile.Controls.BoolSlider.BoolSlider
        Dim D65in_Con_Use_Pre_ActivationAccessor As New TSimRoleAccessorOne(Me, "D65in_Con_Use_Pre_Activation", 1, 1)
        Dim D65in_Con_Use_Pre_Activation As EULYNX_Profile.Controls.BoolSlider.BoolSlider
        Dim In_F_LC_T31Accessor As New TSimRoleAccessorOne(Me, "In_F_LC_T31", 1, 1)
        Dim In_F_LC_T31 As EULYNX_Profile.Controls.PulseButton.PulseButton
        Dim Out_S_SCI_LC_DT71Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_LC_DT71", 1, 1)
        Dim Out_S_SCI_LC_DT71 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Dim Out_S_SCI_LC_DT62Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_LC_DT62", 1, 1)
        Dim Out_S_SCI_LC_DT62 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Dim T60inAccessor As New TSimRoleAccessorOne(Me, "T60in", 1, 1)
        Dim T60in As EULYNX_Profile.Controls.BoolSlider.BoolSlider
        Dim T32outAccessor As New TSimRoleAccessorOne(Me, "T32out", 1, 1)
        Dim T32out As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
        Dim T33outAccessor As New TSimRoleAccessorOne(Me, "T33out", 1, 1)
        Dim T33out As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
        Dim T34outAccessor As New TSimRoleAccessorOne(Me, "T34out", 1, 1)
        Dim T34out As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
        Dim T31outAccessor As New TSimRoleAccessorOne(Me, "T31out", 1, 1)
        Dim T31out As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
        Dim Out_S_SCI_d60Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_d60", 1, 1)
        Dim Out_S_SCI_d60 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Dim In_F_LC_D32Accessor As New TSimRoleAccessorOne(Me, "In_F_LC_D32", 1, 1)
        Dim In_F_LC_D32 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
        Dim In_F_LC_D31Accessor As New TSimRoleAccessorOne(Me, "In_F_LC_D31", 1, 1)
        Dim In_F_LC_D31 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
        Dim In_F_LC_D33Accessor As New TSimRoleAccessorOne(Me, "In_F_LC_D33", 1, 1)
        Dim In_F_LC_D33 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
        Dim In_F_LC_D83Accessor As New TSimRoleAccessorOne(Me, "In_F_LC_D83", 1, 1)
        Dim In_F_LC_D83 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
        Dim In_F_SCI_LC_D55Accessor As New TSimRoleAccessorOne(Me, "In_F_SCI_LC_D55", 1, 1)
        Dim In_F_SCI_LC_D55 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
        ''' <summary>
        ''' Holds the same form object that the base class receives, typed as SubS_LC_SRForm so that
        ''' CompleteBuild can call GetTheToolTip on it without late binding.
        ''' </summary>
        Dim ActualForm As SubS_LC_SRForm
        '    The list of classes with instances under me
        Private ClassInstanceList As New SortedList(Of String, Type)

        ''' <summary>
        ''' The constructor only names the master and registers descriptors. No instance is created
        ''' here; that happens in CompleteBuild, and only if the registrations leave ErrorList free
        ''' of errors.
        ''' </summary>
        Public Sub New(F As Form)
            ' The base class receives the form here. Build and CompleteBuild later walk TheForm,
            ' which is a base member, and not ActualForm.
            MyBase.New(F)
            ' Implicit narrowing from Form to SubS_LC_SRForm, allowed because Option Strict is
            ' Off. A form of any other type makes the constructor throw InvalidCastException at
            ' this line. Nothing passes through as Nothing, and the tooltip step in CompleteBuild
            ' would then fail for each control inside its Try.
            ActualForm = F
            'Create list of simulation object descriptors for late bound instantiation
            'First set my own class name
            SetName("SubS_LC_SR")
            ' The factory is given this master before any descriptor is added, and the name set
            ' just above is already in place when the factory receives it.
            GetFactory().SetMaster(Me)
            '    The list of all classes that can be instantiated from within me
            '   Each line corresponds to a descriptor in the factory
            GetFactory().AddDescriptors(Nothing, "Block1", GetType(Block1), True, ErrorList)
            ' When a role is added, its accessor field, its typed field and a line here must all
            ' use the same spelling. The role string and the GetType argument must also agree with
            ' each other.
            GetFactory().AddDescriptors(Nothing, "Block2", GetType(Block2), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Block3", GetType(Block3), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Block4", GetType(Block4), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Block5", GetType(Block5), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Block6", GetType(Block6), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Block7", GetType(Block7), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Block8", GetType(Block8), True, ErrorList)
            ' The nine Block roles come first. After them, the list follows case-insensitive
            ' alphabetical order of role name and not the order of the fields above. For example,
            ' IN_D60 sorts before In_D81, and In_SMI_T10 before In_SMI_T7.
            GetFactory().AddDescriptors(Nothing, "Block9", GetType(Block9), True, ErrorList)
            ' Roles whose names start with a letter-number prefix, such as D2in or T44in, fall
            ' into the alphabetical order by that prefix. That is why they appear here, between
            ' the blocks and F_EST.
            GetFactory().AddDescriptors(Nothing, "D2in_Con_tmax_PDI_Connection", GetType(D2in_Con_tmax_PDI_Connection), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "D3in_Con_PDI_Version", GetType(D3in_Con_PDI_Version), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "D4in_Con_Checksum_Data", GetType(D4in_Con_Checksum_Data), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "D65in_Con_Use_Pre_Activation", GetType(D65in_Con_Use_Pre_Activation), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "D67in_Con_Use_Isolation", GetType(D67in_Con_Use_Isolation), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "F_EST", GetType(F_EST), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "F_SCI", GetType(F_SCI), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Hilf", GetType(Hilf), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "IN_D60", GetType(IN_D60), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_D81", GetType(In_D81), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_D82", GetType(In_D82), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_EST_D20", GetType(In_F_EST_D20), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_EST_D21", GetType(In_F_EST_D21), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_EST_T1", GetType(In_F_EST_T1), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_EST_T2", GetType(In_F_EST_T2), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_EST_T3", GetType(In_F_EST_T3), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_EST_T4", GetType(In_F_EST_T4), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_EST_T5", GetType(In_F_EST_T5), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_EST_T7", GetType(In_F_EST_T7), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_LC_D198", GetType(In_F_LC_D198), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_LC_D199", GetType(In_F_LC_D199), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_LC_D31", GetType(In_F_LC_D31), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_LC_D32", GetType(In_F_LC_D32), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_LC_D33", GetType(In_F_LC_D33), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_LC_D61", GetType(In_F_LC_D61), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_LC_D62", GetType(In_F_LC_D62), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_LC_D63", GetType(In_F_LC_D63), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_LC_D64", GetType(In_F_LC_D64), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_LC_D66", GetType(In_F_LC_D66), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_LC_D68", GetType(In_F_LC_D68), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_LC_D83", GetType(In_F_LC_D83), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_LC_DT30", GetType(In_F_LC_DT30), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_LC_T31", GetType(In_F_LC_T31), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_SCI_LC_D108", GetType(In_F_SCI_LC_D108), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_SCI_LC_D55", GetType(In_F_SCI_LC_D55), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_SCI_LC_DT108", GetType(In_F_SCI_LC_DT108), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_SCI_T20", GetType(In_F_SCI_T20), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_SCI_T21", GetType(In_F_SCI_T21), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_F_SCI_T22", GetType(In_F_SCI_T22), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_S_SCI_D23", GetType(In_S_SCI_D23), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_S_SCI_D3", GetType(In_S_SCI_D3), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_S_SCI_D39", GetType(In_S_SCI_D39), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_S_SCI_D4", GetType(In_S_SCI_D4), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_S_SCI_LC_DT1", GetType(In_S_SCI_LC_DT1), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_S_SCI_LC_DT3", GetType(In_S_SCI_LC_DT3), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_S_SCI_LC_DT4", GetType(In_S_SCI_LC_DT4), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_S_SCI_LC_T1", GetType(In_S_SCI_LC_T1), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_S_SCI_LC_T2", GetType(In_S_SCI_LC_T2), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_S_SCI_LC_T3", GetType(In_S_SCI_LC_T3), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_S_SCI_LC_T4", GetType(In_S_SCI_LC_T4), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_S_SCI_T10", GetType(In_S_SCI_T10), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_S_SCI_T20", GetType(In_S_SCI_T20), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_S_SCI_T21", GetType(In_S_SCI_T21), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_S_SCI_T22", GetType(In_S_SCI_T22), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_S_SCI_T5", GetType(In_S_SCI_T5), True, ErrorList)
            ' String ordering puts In_SMI_T10 before In_SMI_T7, because the character 1 sorts
            ' before 7. This is ordering only; nothing in this class depends on the sequence of
            ' the calls.
            GetFactory().AddDescriptors(Nothing, "In_SMI_T10", GetType(In_SMI_T10), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_SMI_T7", GetType(In_SMI_T7), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_SMI_T8", GetType(In_SMI_T8), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "In_SMI_T9", GetType(In_SMI_T9), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_D80", GetType(Out_D80), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_d91", GetType(Out_d91), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_F_EST_D51", GetType(Out_F_EST_D51), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_F_EST_d52", GetType(Out_F_EST_d52), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_F_SCI_D2", GetType(Out_F_SCI_D2), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_F_SCI_T12", GetType(Out_F_SCI_T12), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_S_SCI_d50", GetType(Out_S_SCI_d50), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_S_SCI_d60", GetType(Out_S_SCI_d60), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_S_SCI_DD60", GetType(Out_S_SCI_DD60), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_S_SCI_LC_DT10", GetType(Out_S_SCI_LC_DT10), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_S_SCI_LC_DT104", GetType(Out_S_SCI_LC_DT104), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_S_SCI_LC_DT11", GetType(Out_S_SCI_LC_DT11), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_S_SCI_LC_DT5", GetType(Out_S_SCI_LC_DT5), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_S_SCI_LC_DT61", GetType(Out_S_SCI_LC_DT61), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_S_SCI_LC_DT62", GetType(Out_S_SCI_LC_DT62), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_S_SCI_LC_DT71", GetType(Out_S_SCI_LC_DT71), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_S_SCI_LC_DT72", GetType(Out_S_SCI_LC_DT72), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_S_SCI_LC_DT8", GetType(Out_S_SCI_LC_DT8), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_S_SCI_LC_T10", GetType(Out_S_SCI_LC_T10), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_S_SCI_LC_T11", GetType(Out_S_SCI_LC_T11), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_S_SCI_LC_T5", GetType(Out_S_SCI_LC_T5), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_S_SCI_LC_T6", GetType(Out_S_SCI_LC_T6), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_S_SCI_LC_T7", GetType(Out_S_SCI_LC_T7), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_S_SCI_LC_T8", GetType(Out_S_SCI_LC_T8), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_S_SCI_LC_T9", GetType(Out_S_SCI_LC_T9), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_S_SCI_T12", GetType(Out_S_SCI_T12), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "Out_S_SCI_T6", GetType(Out_S_SCI_T6), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "S_SCI", GetType(S_SCI), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "T31out", GetType(T31out), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "T32out", GetType(T32out), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "T33out", GetType(T33out), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "T34out", GetType(T34out), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "T44in_Initiate_Maintenance", GetType(T44in_Initiate_Maintenance), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "T45in_Reset_Severe_Error", GetType(T45in_Reset_Severe_Error), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "T46out_Con_Other_PDI_Version_Request", GetType(T46out_Con_Other_PDI_Version_Request), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "T47in_Con_Other_PDI_Version_Available", GetType(T47in_Con_Other_PDI_Version_Available), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "T48in_Disable_Or_Disconnect_PDI_EfeS", GetType(T48in_Disable_Or_Disconnect_PDI_EfeS), True, ErrorList)
            GetFactory().AddDescriptors(Nothing, "T49in_Enable_Or_Connect_PDI_EfeS", GetType(T49in_Enable_Or_Connect_PDI_EfeS), True, ErrorList)
            ' This is the last of 107 calls, which matches the 107 role accessor fields declared
            ' above, one registration per accessor.
            GetFactory().AddDescriptors(Nothing, "T60in", GetType(T60in), True, ErrorList)
        End Sub
        '********* Phase 1:  simulation core construction

        Public Overrides Sub Build()
            ' Add the simulation cores associated with standard input and output devices
            Dim CoresToAdd As New List(Of Control)
            ' Fills CoresToAdd with the controls of TheForm, as GetControlsOf returns them. The
            ' list is local, so CompleteBuild has to walk the form again on its own.
            GetControlsOf(TheForm, CoresToAdd)
            For Each C As Control In CoresToAdd
                ' Starts as Nothing for each control, so a failed conversion below leaves a clear
                ' marker and no value carries over from the previous loop pass.
                Dim ICoreToAdd As OISimDevice = Nothing
                ' The Try guards the implicit conversion on the next line.
                Try
                    ' Implicit conversion from Control to OISimDevice, permitted by Option Strict
                    ' Off. A control that cannot be converted throws InvalidCastException, which
                    ' the empty Catch swallows, leaving ICoreToAdd as Nothing.
                    ICoreToAdd = C
                Catch
                End Try
                ' Only controls whose conversion succeeded become simulation cores. For example, a
                ' plain label or panel on the form fails the conversion above and is silently
                ' skipped, with no entry in ErrorList.
                If ICoreToAdd IsNot Nothing Then AddSimCores(ICoreToAdd)
            Next
        End Sub

        ''' <summary>
        ''' Public and not an override, so the caller must invoke it explicitly. It needs the cores
        ''' from Build, because the control bar is looked up among them by name, and it needs the
        ''' constructor's registrations for CreateInitialInstances.
        ''' </summary>
        Public Sub CompleteBuild()
            ' Add menu commands for master 
            Try
                ' If no core is named SySimControlBar, the call on the lookup result throws, and
                ' the empty Catch leaves TheControlBar as it was before. On a first call it is
                ' then still Nothing, and the check below stops the program.
                TheControlBar = GetOneSimCoreNamed("SySimControlBar").GetSimDev
            Catch
            End Try

            ' Each call to CompleteBuild adds another handler to every button. Calling it twice
            ' would make one click run DoRun, DoHalt and the other handlers twice each.
            If TheControlBar IsNot Nothing Then
                ' Run, Exit, Pause, Step, Log and Errors on the control bar map to DoRun, DoHalt,
                ' DoSuspend, DoStep, DoLog and DoShowErrors on the base master. This wiring is the
                ' only place that connects the form's buttons to the simulation.
                AddHandler TheControlBar.OCRun.Click, AddressOf DoRun
                AddHandler TheControlBar.OCExit.Click, AddressOf DoHalt
                AddHandler TheControlBar.OCPause.Click, AddressOf DoSuspend
                AddHandler TheControlBar.OCStep.Click, AddressOf DoStep
                AddHandler TheControlBar.OCLog.Click, AddressOf DoLog
                AddHandler TheControlBar.OCErrors.Click, AddressOf DoShowErrors
            Else
                ' Shows a message box and then uses End, which ends the whole process at once. No
                ' instances are created and the caller of CompleteBuild never regains control.
                MsgBox("Cannot run a simulation without a SySim Control Bar control",, "PTC Integrity Modeler SySim")
                End
            End If
            ' Instantiate the initial instances
            If Not ErrorList.HasErrors Then
                ' Creates the initial instances through the factory, which was told its master and
                ' descriptors in the constructor. Any further errors go into the same ErrorList.
                GetFactory().CreateInitialInstances(ErrorList)
                ' The form is walked again here instead of reusing Build's local list, so the
                ' tooltip step covers whatever controls the form holds at this point, after
                ' instance creation.
                Dim CoresToAdd As New List(Of Control)
                GetControlsOf(TheForm, CoresToAdd)
                For Each C As Control In CoresToAdd
                    Dim ICoreToAdd As OISimDevice = Nothing
                    Try
                        ' The control is stored as Object so that the next line binds SySimTooltip
                        ' at run time. This needs Option Strict Off.
                        Dim TheCore As Object = C
                        ' A control with no SySimTooltip member throws MissingMemberException. The
                        ' empty Catch then skips that control, so it and its children get no
                        ' tooltip.
                        Dim TT As String = TheCore.SySimTooltip
                        ' Uses the tooltip component exposed by the typed form, which is why
                        ' ActualForm is kept as SubS_LC_SRForm and not as a plain Form.
                        ActualForm.GetTheToolTip.SetToolTip(C, TT)
                        ' Copies the same text onto the direct child controls only, not their
                        ' descendants, so hovering over an inner part of a composite control still
                        ' shows the tip. If setting a tooltip fails partway, the remaining
                        ' children of that control are skipped.
                        For Each K As Control In C.Controls
                            ActualForm.GetTheToolTip.SetToolTip(K, TT)
                        Next
                    Catch
                    End Try
                Next
            End If

        End Sub
        ''' <summary>
        ''' Builds the name under which an instance of the given type in the given role would be
        ''' stored. The name is the type name, a dollar sign, then the role path made of the
        ''' container's full name and the role, joined by an underscore.
        ''' </summary>
        Public Function InstanceFactory(TypeToInstantiate As String, InstanceToContain As Object, RoleToInsertInto As String) As Object
            ' Starts as Nothing and is what the function hands back at its end.
            Dim NewInstance As Object = Nothing
            ' If no master instance has been created there is no container yet
            If InstanceToContain Is Nothing Then InstanceToContain = Me
            ' Create the name of the new instance 
            ' If the instance to contain is me (the master) then my name should be empty for the full name of a child to avoid _T3xxxx names in VCD traces
            Dim Prefix As String = ""
            ' The master itself contributes no prefix, so children placed directly under it get
            ' short names. FullName is read late-bound on Object, so a container without that
            ' member throws MissingMemberException here, and nothing in this function catches it.
            If InstanceToContain IsNot Me Then
                Prefix = InstanceToContain.FullName
            End If
            ' An empty FullName from a non-master container also yields no underscore, so the name
            ' starts directly with the role.
            If Prefix <> "" Then
                Prefix = Prefix & "_"
            End If
            ' For example, with container Nothing (so Me) and role F_SCI, Prefix becomes F_SCI.
            ' With a container whose FullName is Block1 and role Sub, Prefix becomes Block1_Sub.
            Prefix = Prefix & RoleToInsertInto
            ' Continuing the example, type F_SCI_EfeS_Sec with container Nothing and role F_SCI
            ' gives F_SCI_EfeS_Sec$F_SCI. The dollar sign keeps the type part and the role path
            ' apart, even when either part contains underscores.
            Dim InstanceName As String = TypeToInstantiate & "$" & Prefix
            '	See if the class name of the instance has been created
            If ClassInstanceList.ContainsKey(InstanceName) Then
                ' The key lookup in ClassInstanceList uses the full dollar-joined name. Two roles
                ' under the same container with the same type therefore still produce different
                ' keys.
                Dim TheType As Type = ClassInstanceList(InstanceName)
            End If
            InstanceFactory = NewInstance
        End Function
        ''' <summary>
        ''' Adds no checks of its own and only runs the base class Check, so every check this master
        ''' performs comes from OSimMaster.
        ''' </summary>
        Public Overrides Sub Check()
            MyBase.Check()
        End Sub
    End Class
End Namespace
