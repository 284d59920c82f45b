Imports System.ComponentModel
Imports PredefinedControls

''' <summary>
''' This is the master of the SubS_P_SR_Non_4W_IF_2 simulation. Each role is a field paired with an
''' accessor, the constructor registers one factory descriptor per role, and Build and
''' CompleteBuild attach the form's devices, the control bar and the logic blocks.
''' </summary>
Public Class SubS_P_SR_Non_4W_IF_2SimMaster
    Inherits OSimMaster

    '   Instance declarations 
    Dim Con_Individual_DriveAccessor As New TSimRoleAccessorOne(Me, "Con_Individual_Drive", 1, 1)
    ''' <summary>
    ''' The role fields are declared without initializers, and no code in this class assigns them,
    ''' so reading one here would give Nothing. Within this class a role is tied together only by
    ''' the accessor and the descriptor that share its name text.
    ''' </summary>
    Dim Con_Individual_Drive As EULYNX_Profile.Controls.BoolSlider.BoolSlider
    ''' <summary>
    ''' Each accessor here is a field initializer. Visual Basic runs these after MyBase.New(F)
    ''' returns and before the rest of the constructor body. So every accessor receives Me before
    ''' SetName, SetMaster and the descriptor registrations have run. Its name string is the same
    ''' text, letter case included, that the constructor later passes to AddDescriptors for that
    ''' role.
    ''' </summary>
    Dim DXXin_Con_Observe_Ability_To_MoveAccessor As New TSimRoleAccessorOne(Me, "DXXin_Con_Observe_Ability_To_Move", 1, 1)
    Dim DXXin_Con_Observe_Ability_To_Move As EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Dim HilfStatus_Update_CompletedAccessor As New TSimRoleAccessorOne(Me, "HilfStatus_Update_Completed", 1, 1)
    Dim HilfStatus_Update_Completed As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_BL5_d18Accessor As New TSimRoleAccessorOne(Me, "In_BL5_d18", 1, 1)
    Dim In_BL5_d18 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Dim In_BL_2_2_d44Accessor As New TSimRoleAccessorOne(Me, "In_BL_2_2_d44", 1, 1)
    Dim In_BL_2_2_d44 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Dim In_BL_2_4_d44Accessor As New TSimRoleAccessorOne(Me, "In_BL_2_4_d44", 1, 1)
    Dim In_BL_2_4_d44 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Dim In_Bl2_d28Accessor As New TSimRoleAccessorOne(Me, "In_Bl2_d28", 1, 1)
    ''' <summary>
    ''' The role fields use several control types: BoolSlider, PulseButton, InputIntegerBox,
    ''' InputComboBox, BoolIndicator, PulseIndicator and OutputTextBox. Changing the kind of device
    ''' behind a role means editing its declaration here and its descriptor line in the constructor
    ''' together, so the two stay in step.
    ''' </summary>
    Dim In_Bl2_d28 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Dim In_Bl2_d29Accessor As New TSimRoleAccessorOne(Me, "In_Bl2_d29", 1, 1)
    Dim In_Bl2_d29 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Dim In_Bl3_d10_PM1Accessor As New TSimRoleAccessorOne(Me, "In_Bl3_d10_PM1", 1, 1)
    ''' <summary>
    ''' In_Bl3_d10 and In_Bl5_d19 each come as four roles with the suffixes PM1, PM1n, PM2 and PM2n.
    ''' These suffixes echo the four F_Control_Non4W_PM block roles further down, but this class
    ''' links them by name suffix only and by no code.
    ''' </summary>
    Dim In_Bl3_d10_PM1 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
    Dim In_Bl3_d10_PM1nAccessor As New TSimRoleAccessorOne(Me, "In_Bl3_d10_PM1n", 1, 1)
    Dim In_Bl3_d10_PM1n As EULYNX_Profile.Controls.InputComboBox.InputComboBox
    Dim In_Bl3_d10_PM2Accessor As New TSimRoleAccessorOne(Me, "In_Bl3_d10_PM2", 1, 1)
    Dim In_Bl3_d10_PM2 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
    Dim In_Bl3_d10_PM2nAccessor As New TSimRoleAccessorOne(Me, "In_Bl3_d10_PM2n", 1, 1)
    Dim In_Bl3_d10_PM2n As EULYNX_Profile.Controls.InputComboBox.InputComboBox
    Dim In_Bl3_d14Accessor As New TSimRoleAccessorOne(Me, "In_Bl3_d14", 1, 1)
    Dim In_Bl3_d14 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Dim In_Bl5_d19_PM1Accessor As New TSimRoleAccessorOne(Me, "In_Bl5_d19_PM1", 1, 1)
    Dim In_Bl5_d19_PM1 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
    Dim In_Bl5_d19_PM1nAccessor As New TSimRoleAccessorOne(Me, "In_Bl5_d19_PM1n", 1, 1)
    Dim In_Bl5_d19_PM1n As EULYNX_Profile.Controls.InputComboBox.InputComboBox
    Dim In_Bl5_d19_PM2Accessor As New TSimRoleAccessorOne(Me, "In_Bl5_d19_PM2", 1, 1)
    Dim In_Bl5_d19_PM2 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
    Dim In_Bl5_d19_PM2nAccessor As New TSimRoleAccessorOne(Me, "In_Bl5_d19_PM2n", 1, 1)
    Dim In_Bl5_d19_PM2n As EULYNX_Profile.Controls.InputComboBox.InputComboBox
    Dim In_Bl7_d30Accessor As New TSimRoleAccessorOne(Me, "In_Bl7_d30", 1, 1)
    Dim In_Bl7_d30 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
    Dim In_Bl7_t30Accessor As New TSimRoleAccessorOne(Me, "In_Bl7_t30", 1, 1)
    Dim In_Bl7_t30 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_Bl_2_3_d44Accessor As New TSimRoleAccessorOne(Me, "In_Bl_2_3_d44", 1, 1)
    Dim In_Bl_2_3_d44 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Dim In_EST_D20Accessor As New TSimRoleAccessorOne(Me, "In_EST_D20", 1, 1)
    Dim In_EST_D20 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Dim In_EST_D21Accessor As New TSimRoleAccessorOne(Me, "In_EST_D21", 1, 1)
    Dim In_EST_D21 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Dim In_EST_T1Accessor As New TSimRoleAccessorOne(Me, "In_EST_T1", 1, 1)
    Dim In_EST_T1 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_EST_T2Accessor As New TSimRoleAccessorOne(Me, "In_EST_T2", 1, 1)
    Dim In_EST_T2 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_EST_T3Accessor As New TSimRoleAccessorOne(Me, "In_EST_T3", 1, 1)
    Dim In_EST_T3 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_EST_T4Accessor As New TSimRoleAccessorOne(Me, "In_EST_T4", 1, 1)
    Dim In_EST_T4 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_EST_T5Accessor As New TSimRoleAccessorOne(Me, "In_EST_T5", 1, 1)
    Dim In_EST_T5 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_EST_T7Accessor As New TSimRoleAccessorOne(Me, "In_EST_T7", 1, 1)
    Dim In_EST_T7 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_SCI_D3Accessor As New TSimRoleAccessorOne(Me, "In_SCI_D3", 1, 1)
    Dim In_SCI_D3 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Dim In_SCI_D4Accessor As New TSimRoleAccessorOne(Me, "In_SCI_D4", 1, 1)
    Dim In_SCI_D4 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Dim In_SCI_T10Accessor As New TSimRoleAccessorOne(Me, "In_SCI_T10", 1, 1)
    Dim In_SCI_T10 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_SCI_T20Accessor As New TSimRoleAccessorOne(Me, "In_SCI_T20", 1, 1)
    Dim In_SCI_T20 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_SCI_T21Accessor As New TSimRoleAccessorOne(Me, "In_SCI_T21", 1, 1)
    Dim In_SCI_T21 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_SCI_T22Accessor As New TSimRoleAccessorOne(Me, "In_SCI_T22", 1, 1)
    Dim In_SCI_T22 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_SCI_T5Accessor As New TSimRoleAccessorOne(Me, "In_SCI_T5", 1, 1)
    Dim In_SCI_T5 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_SMI_T10Accessor As New TSimRoleAccessorOne(Me, "In_SMI_T10", 1, 1)
    Dim In_SMI_T10 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_SMI_T7Accessor As New TSimRoleAccessorOne(Me, "In_SMI_T7", 1, 1)
    Dim In_SMI_T7 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_SMI_T8Accessor As New TSimRoleAccessorOne(Me, "In_SMI_T8", 1, 1)
    Dim In_SMI_T8 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_SMI_T9Accessor As New TSimRoleAccessorOne(Me, "In_SMI_T9", 1, 1)
    Dim In_SMI_T9 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_S_SCI_D2Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_D2", 1, 1)
    Dim In_S_SCI_D2 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Dim In_S_SCI_D3Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_D3", 1, 1)
    Dim In_S_SCI_D3 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Dim In_S_SCI_D39Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_D39", 1, 1)
    Dim In_S_SCI_D39 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Dim In_S_SCI_D4Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_D4", 1, 1)
    Dim In_S_SCI_D4 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Dim In_S_SCI_T20Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_T20", 1, 1)
    Dim In_S_SCI_T20 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_S_SCI_T21Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_T21", 1, 1)
    Dim In_S_SCI_T21 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_S_SCI_T22Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_T22", 1, 1)
    Dim In_S_SCI_T22 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_S_SCI_T44Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_T44", 1, 1)
    Dim In_S_SCI_T44 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_S_SCI_T45Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_T45", 1, 1)
    Dim In_S_SCI_T45 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_S_SCI_T47Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_T47", 1, 1)
    Dim In_S_SCI_T47 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_S_SCI_T48Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_T48", 1, 1)
    Dim In_S_SCI_T48 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim In_S_SCI_T49Accessor As New TSimRoleAccessorOne(Me, "In_S_SCI_T49", 1, 1)
    Dim In_S_SCI_T49 As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim Out_Bl2_1_d21Accessor As New TSimRoleAccessorOne(Me, "Out_Bl2_1_d21", 1, 1)
    ''' <summary>
    ''' The In_ roles above are typed as input controls (sliders, buttons, integer and combo boxes).
    ''' The Out_ roles from here on are typed as indicators and output text boxes. The remaining
    ''' roles, such as Stop_PM1 or PM2_Active, follow the same split through their control type
    ''' rather than through a prefix.
    ''' </summary>
    Dim Out_Bl2_1_d21 As EULYNX_Profile.Controls.BoolIndicator.BoolIndicator
    Dim Out_Bl2_1_d22Accessor As New TSimRoleAccessorOne(Me, "Out_Bl2_1_d22", 1, 1)
    Dim Out_Bl2_1_d22 As EULYNX_Profile.Controls.BoolIndicator.BoolIndicator
    Dim Out_Bl2_2_d21Accessor As New TSimRoleAccessorOne(Me, "Out_Bl2_2_d21", 1, 1)
    Dim Out_Bl2_2_d21 As EULYNX_Profile.Controls.BoolIndicator.BoolIndicator
    Dim Out_Bl2_2_d22Accessor As New TSimRoleAccessorOne(Me, "Out_Bl2_2_d22", 1, 1)
    Dim Out_Bl2_2_d22 As EULYNX_Profile.Controls.BoolIndicator.BoolIndicator
    Dim Out_Bl2_3_d21Accessor As New TSimRoleAccessorOne(Me, "Out_Bl2_3_d21", 1, 1)
    Dim Out_Bl2_3_d21 As EULYNX_Profile.Controls.BoolIndicator.BoolIndicator
    Dim Out_Bl2_3_d22Accessor As New TSimRoleAccessorOne(Me, "Out_Bl2_3_d22", 1, 1)
    Dim Out_Bl2_3_d22 As EULYNX_Profile.Controls.BoolIndicator.BoolIndicator
    Dim Out_Bl2_4_d21Accessor As New TSimRoleAccessorOne(Me, "Out_Bl2_4_d21", 1, 1)
    Dim Out_Bl2_4_d21 As EULYNX_Profile.Controls.BoolIndicator.BoolIndicator
    Dim Out_Bl2_4_d22Accessor As New TSimRoleAccessorOne(Me, "Out_Bl2_4_d22", 1, 1)
    Dim Out_Bl2_4_d22 As EULYNX_Profile.Controls.BoolIndicator.BoolIndicator
    Dim Out_Bl7_d31Accessor As New TSimRoleAccessorOne(Me, "Out_Bl7_d31", 1, 1)
    Dim Out_Bl7_d31 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Dim Out_Bl7_d32Accessor As New TSimRoleAccessorOne(Me, "Out_Bl7_d32", 1, 1)
    Dim Out_Bl7_d32 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Dim Out_Bl7_d33Accessor As New TSimRoleAccessorOne(Me, "Out_Bl7_d33", 1, 1)
    Dim Out_Bl7_d33 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Dim Out_Bl7_t32Accessor As New TSimRoleAccessorOne(Me, "Out_Bl7_t32", 1, 1)
    Dim Out_Bl7_t32 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Dim Out_Bl7_t33Accessor As New TSimRoleAccessorOne(Me, "Out_Bl7_t33", 1, 1)
    Dim Out_Bl7_t33 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Dim Out_EST_d51Accessor As New TSimRoleAccessorOne(Me, "Out_EST_d51", 1, 1)
    Dim Out_EST_d51 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Dim Out_EST_d52Accessor As New TSimRoleAccessorOne(Me, "Out_EST_d52", 1, 1)
    Dim Out_EST_d52 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Dim Out_SCI_T12Accessor As New TSimRoleAccessorOne(Me, "Out_SCI_T12", 1, 1)
    Dim Out_SCI_T12 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Dim Out_SCI_d50Accessor As New TSimRoleAccessorOne(Me, "Out_SCI_d50", 1, 1)
    Dim Out_SCI_d50 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Dim Out_SCI_d60Accessor As New TSimRoleAccessorOne(Me, "Out_SCI_d60", 1, 1)
    Dim Out_SCI_d60 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Dim Out_S_SCI_D60Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_D60", 1, 1)
    Dim Out_S_SCI_D60 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Dim Out_S_SCI_T12Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_T12", 1, 1)
    Dim Out_S_SCI_T12 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Dim Out_S_SCI_T46Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_T46", 1, 1)
    Dim Out_S_SCI_T46 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Dim Out_S_SCI_T6Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_T6", 1, 1)
    Dim Out_S_SCI_T6 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Dim Out_S_SCI_d50Accessor As New TSimRoleAccessorOne(Me, "Out_S_SCI_d50", 1, 1)
    Dim Out_S_SCI_d50 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Dim PM1n_ActiveAccessor As New TSimRoleAccessorOne(Me, "PM1n_Active", 1, 1)
    Dim PM1n_Active As EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Dim PM2_ActiveAccessor As New TSimRoleAccessorOne(Me, "PM2_Active", 1, 1)
    Dim PM2_Active As EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Dim PM2n_ActiveAccessor As New TSimRoleAccessorOne(Me, "PM2n_Active", 1, 1)
    Dim PM2n_Active As EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Dim Stop_PM1Accessor As New TSimRoleAccessorOne(Me, "Stop_PM1", 1, 1)
    Dim Stop_PM1 As EULYNX_Profile.Controls.BoolIndicator.BoolIndicator
    Dim Stop_PM1nAccessor As New TSimRoleAccessorOne(Me, "Stop_PM1n", 1, 1)
    Dim Stop_PM1n As EULYNX_Profile.Controls.BoolIndicator.BoolIndicator
    Dim Stop_PM2Accessor As New TSimRoleAccessorOne(Me, "Stop_PM2", 1, 1)
    Dim Stop_PM2 As EULYNX_Profile.Controls.BoolIndicator.BoolIndicator
    Dim Stop_PM2nAccessor As New TSimRoleAccessorOne(Me, "Stop_PM2n", 1, 1)
    Dim Stop_PM2n As EULYNX_Profile.Controls.BoolIndicator.BoolIndicator
    Dim t30in_Movement_FailedAccessor As New TSimRoleAccessorOne(Me, "t30in_Movement_Failed", 1, 1)
    Dim t30in_Movement_Failed As EULYNX_Profile.Controls.PulseButton.PulseButton
    Dim Block2Accessor As New TSimRoleAccessorOne(Me, "Block2", 1, 1)
    ''' <summary>
    ''' From Block2 onward the roles are typed with Simulation_Package classes instead of
    ''' EULYNX_Profile controls. Like the control roles, none of them is assigned in this class.
    ''' </summary>
    Dim Block2 As Simulation_Package.F_Control_Point
    Dim Block7_1Accessor As New TSimRoleAccessorOne(Me, "Block7_1", 1, 1)
    Dim Block7_1 As Simulation_Package.S_SCI_P_Command
    Dim Block7_2Accessor As New TSimRoleAccessorOne(Me, "Block7_2", 1, 1)
    Dim Block7_2 As Simulation_Package.S_SCI_P_Recieve
    Dim Block_2_1_PM_1_CrucialAccessor As New TSimRoleAccessorOne(Me, "Block_2_1_PM_1_Crucial", 1, 1)
    ''' <summary>
    ''' Four roles, Block_2_1 to Block_2_4, share the type F_Control_Non4W_PM and differ only by
    ''' their name text. That text is therefore the only thing that tells them apart in the
    ''' accessors and in the descriptor list.
    ''' </summary>
    Dim Block_2_1_PM_1_Crucial As Simulation_Package.F_Control_Non4W_PM
    Dim Block_2_2_PM_1n_CrucialAccessor As New TSimRoleAccessorOne(Me, "Block_2_2_PM_1n_Crucial", 1, 1)
    Dim Block_2_2_PM_1n_Crucial As Simulation_Package.F_Control_Non4W_PM
    Dim Block_2_3_PM_2_Non_CrucialAccessor As New TSimRoleAccessorOne(Me, "Block_2_3_PM_2_Non_Crucial", 1, 1)
    Dim Block_2_3_PM_2_Non_Crucial As Simulation_Package.F_Control_Non4W_PM
    Dim Block_2_4_PM_2n_Non_CrucialAccessor As New TSimRoleAccessorOne(Me, "Block_2_4_PM_2n_Non_Crucial", 1, 1)
    Dim Block_2_4_PM_2n_Non_Crucial As Simulation_Package.F_Control_Non4W_PM
    Dim Block_3Accessor As New TSimRoleAccessorOne(Me, "Block_3", 1, 1)
    Dim Block_3 As Simulation_Package.F_Observe_Overall_Point_Position
    Dim Block_4Accessor As New TSimRoleAccessorOne(Me, "Block_4", 1, 1)
    Dim Block_4 As Simulation_Package.F_Observe_Degraded_Point_Position
    Dim Block_5Accessor As New TSimRoleAccessorOne(Me, "Block_5", 1, 1)
    Dim Block_5 As Simulation_Package.F_Observe_Ability_To_Move
    Dim Block_6_1Accessor As New TSimRoleAccessorOne(Me, "Block_6_1", 1, 1)
    Dim Block_6_1 As Simulation_Package.F_SCI_P_Report
    Dim Block_8Accessor As New TSimRoleAccessorOne(Me, "Block_8", 1, 1)
    Dim Block_8 As Simulation_Package.F_SCI_P_Recieve
    Dim Block_TimerAccessor As New TSimRoleAccessorOne(Me, "Block_Timer", 1, 1)
    Dim Block_Timer As Simulation_Package.F_Observe_Movement_Failed
    Dim F_EST_GenAccessor As New TSimRoleAccessorOne(Me, "F_EST_Gen", 1, 1)
    Dim F_EST_Gen As Simulation_Package.F_EST_EfeS
    Dim F_SCI_GenAccessor As New TSimRoleAccessorOne(Me, "F_SCI_Gen", 1, 1)
    Dim F_SCI_Gen As Simulation_Package.F_SCI_EfeS_Sec
    Dim Help1Accessor As New TSimRoleAccessorOne(Me, "Help1", 1, 1)
    Dim Help1 As Simulation_Package.Hilfsblock
    Dim Help_PointAccessor As New TSimRoleAccessorOne(Me, "Help_Point", 1, 1)
    Dim Help_Point As Simulation_Package.Point_Helpblock
    Dim S_SCI_GenAccessor As New TSimRoleAccessorOne(Me, "S_SCI_Gen", 1, 1)
    Dim S_SCI_Gen As Simulation_Package.S_SCI_EfeS_Prim
    ''' <summary>
    ''' ActualForm keeps the concrete form type so that CompleteBuild can call GetTheToolTip, which
    ''' the general Form type does not offer. Build and both control scans work on TheForm instead.
    ''' </summary>
    Dim ActualForm As Global.Simulator_P.SubS_P_SR_Non_4W_IF_2Form

    ''' <summary>
    ''' The constructor only registers names and types. The logic blocks, which are no
    ''' controls, are created by CreateInitialInstances in CompleteBuild.
    ''' </summary>
    Public Sub New(F As Form)
        ' Visual Basic requires the call to MyBase.New to be the first statement. Only after it do
        ' the accessor field initializers above execute, and then the rest of this body runs.
        MyBase.New(F)
        ' Assigning the Form parameter to the narrower ActualForm is an implicit runtime
        ' conversion. Passing any form that is not a SubS_P_SR_Non_4W_IF_2Form throws
        ' InvalidCastException here, before the name is set or any descriptor is registered.
        ActualForm = F
        'Create list of simulation object descriptors for late bound instantiation
        SetName("SubS_P_SR_Non_4W_IF_2")
        ' Every registration passes Nothing as its first argument and True as its fourth, and
        ' hands over the shared ErrorList. CompleteBuild tests ErrorList.HasErrors before
        ' CreateInitialInstances, so anything a registration records there prevents instantiation
        ' later.
        GetFactory().SetMaster(Me)
        ' There are 100 registrations, one for each accessor and field pair declared above, listed
        ' in a different order than the fields. Adding or removing a role means editing the
        ' accessor, the field and this list together, using identical name text in each.
        GetFactory().AddDescriptors(Nothing, "Block2", GetType(Block2), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Block7_1", GetType(Block7_1), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Block7_2", GetType(Block7_2), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Block_2_1_PM_1_Crucial", GetType(Block_2_1_PM_1_Crucial), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Block_2_2_PM_1n_Crucial", GetType(Block_2_2_PM_1n_Crucial), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Block_2_3_PM_2_Non_Crucial", GetType(Block_2_3_PM_2_Non_Crucial), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Block_2_4_PM_2n_Non_Crucial", GetType(Block_2_4_PM_2n_Non_Crucial), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Block_3", GetType(Block_3), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Block_4", GetType(Block_4), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Block_5", GetType(Block_5), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Block_6_1", GetType(Block_6_1), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Block_8", GetType(Block_8), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Block_Timer", GetType(Block_Timer), True, ErrorList)
        ' Control roles such as Con_Individual_Drive are registered in the same list, with the
        ' same arguments, as the Simulation_Package blocks before them. The list itself makes no
        ' distinction between the two kinds.
        GetFactory().AddDescriptors(Nothing, "Con_Individual_Drive", GetType(Con_Individual_Drive), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "DXXin_Con_Observe_Ability_To_Move", GetType(DXXin_Con_Observe_Ability_To_Move), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "F_EST_Gen", GetType(F_EST_Gen), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "F_SCI_Gen", GetType(F_SCI_Gen), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Help1", GetType(Help1), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Help_Point", GetType(Help_Point), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "HilfStatus_Update_Completed", GetType(HilfStatus_Update_Completed), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_Bl2_d28", GetType(In_Bl2_d28), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_Bl2_d29", GetType(In_Bl2_d29), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_Bl3_d10_PM1", GetType(In_Bl3_d10_PM1), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_Bl3_d10_PM1n", GetType(In_Bl3_d10_PM1n), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_Bl3_d10_PM2", GetType(In_Bl3_d10_PM2), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_Bl3_d10_PM2n", GetType(In_Bl3_d10_PM2n), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_Bl3_d14", GetType(In_Bl3_d14), True, ErrorList)
        ' In_BL5_d18 keeps its upper-case BL here exactly as in its accessor. Names differ in case
        ' across roles, for example In_Bl5_d19_PM1 or In_Bl_2_3_d44, but the two strings for any
        ' single role are identical.
        GetFactory().AddDescriptors(Nothing, "In_BL5_d18", GetType(In_BL5_d18), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_Bl5_d19_PM1", GetType(In_Bl5_d19_PM1), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_Bl5_d19_PM1n", GetType(In_Bl5_d19_PM1n), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_Bl5_d19_PM2", GetType(In_Bl5_d19_PM2), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_Bl5_d19_PM2n", GetType(In_Bl5_d19_PM2n), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_Bl7_d30", GetType(In_Bl7_d30), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_Bl7_t30", GetType(In_Bl7_t30), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_BL_2_2_d44", GetType(In_BL_2_2_d44), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_Bl_2_3_d44", GetType(In_Bl_2_3_d44), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_BL_2_4_d44", GetType(In_BL_2_4_d44), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_EST_D20", GetType(In_EST_D20), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_EST_D21", GetType(In_EST_D21), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_EST_T1", GetType(In_EST_T1), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_EST_T2", GetType(In_EST_T2), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_EST_T3", GetType(In_EST_T3), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_EST_T4", GetType(In_EST_T4), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_EST_T5", GetType(In_EST_T5), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_EST_T7", GetType(In_EST_T7), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_S_SCI_D2", GetType(In_S_SCI_D2), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_S_SCI_D3", GetType(In_S_SCI_D3), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_S_SCI_D39", GetType(In_S_SCI_D39), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_S_SCI_D4", GetType(In_S_SCI_D4), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_S_SCI_T20", GetType(In_S_SCI_T20), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_S_SCI_T21", GetType(In_S_SCI_T21), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_S_SCI_T22", GetType(In_S_SCI_T22), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_S_SCI_T44", GetType(In_S_SCI_T44), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_S_SCI_T45", GetType(In_S_SCI_T45), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_S_SCI_T47", GetType(In_S_SCI_T47), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_S_SCI_T48", GetType(In_S_SCI_T48), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_S_SCI_T49", GetType(In_S_SCI_T49), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_SCI_D3", GetType(In_SCI_D3), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_SCI_D4", GetType(In_SCI_D4), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_SCI_T10", GetType(In_SCI_T10), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_SCI_T20", GetType(In_SCI_T20), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_SCI_T21", GetType(In_SCI_T21), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_SCI_T22", GetType(In_SCI_T22), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_SCI_T5", GetType(In_SCI_T5), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_SMI_T10", GetType(In_SMI_T10), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_SMI_T7", GetType(In_SMI_T7), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_SMI_T8", GetType(In_SMI_T8), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "In_SMI_T9", GetType(In_SMI_T9), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_Bl2_1_d21", GetType(Out_Bl2_1_d21), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_Bl2_1_d22", GetType(Out_Bl2_1_d22), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_Bl2_2_d21", GetType(Out_Bl2_2_d21), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_Bl2_2_d22", GetType(Out_Bl2_2_d22), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_Bl2_3_d21", GetType(Out_Bl2_3_d21), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_Bl2_3_d22", GetType(Out_Bl2_3_d22), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_Bl2_4_d21", GetType(Out_Bl2_4_d21), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_Bl2_4_d22", GetType(Out_Bl2_4_d22), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_Bl7_d31", GetType(Out_Bl7_d31), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_Bl7_d32", GetType(Out_Bl7_d32), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_Bl7_d33", GetType(Out_Bl7_d33), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_Bl7_t32", GetType(Out_Bl7_t32), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_Bl7_t33", GetType(Out_Bl7_t33), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_EST_d51", GetType(Out_EST_d51), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_EST_d52", GetType(Out_EST_d52), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_S_SCI_d50", GetType(Out_S_SCI_d50), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_S_SCI_D60", GetType(Out_S_SCI_D60), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_S_SCI_T12", GetType(Out_S_SCI_T12), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_S_SCI_T46", GetType(Out_S_SCI_T46), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_S_SCI_T6", GetType(Out_S_SCI_T6), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_SCI_d50", GetType(Out_SCI_d50), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_SCI_d60", GetType(Out_SCI_d60), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Out_SCI_T12", GetType(Out_SCI_T12), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "PM1n_Active", GetType(PM1n_Active), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "PM2_Active", GetType(PM2_Active), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "PM2n_Active", GetType(PM2n_Active), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "S_SCI_Gen", GetType(S_SCI_Gen), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Stop_PM1", GetType(Stop_PM1), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Stop_PM1n", GetType(Stop_PM1n), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Stop_PM2", GetType(Stop_PM2), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "Stop_PM2n", GetType(Stop_PM2n), True, ErrorList)
        GetFactory().AddDescriptors(Nothing, "t30in_Movement_Failed", GetType(t30in_Movement_Failed), True, ErrorList)
    End Sub

    '********* Phase 1:  simulation core construction
    Public Overrides Sub Build()
        ' Add the simulation cores associated with standard input and output devices
        Dim CoresToAdd As New List(Of Control)
        ' GetControlsOf fills the local CoresToAdd list from TheForm. Because the list is created
        ' inside Build, each call starts from an empty list and keeps nothing afterwards.
        GetControlsOf(TheForm, CoresToAdd)
        For Each C As Control In CoresToAdd
            Dim ICoreToAdd As OISimDevice = Nothing
            Try
                ' Assigning a Control to the OISimDevice interface is a runtime conversion that
                ' throws InvalidCastException when the control does not implement it. The empty
                ' Catch swallows that, and ICoreToAdd stays Nothing. For example, a plain Windows
                ' Forms Label fails the cast and is skipped, while a control that implements
                ' OISimDevice passes through unchanged.
                ICoreToAdd = C
            Catch
            End Try
            ' Only controls that passed the cast reach AddSimCores. Any other control on the form
            ' never becomes a simulation core, and no error is recorded for it.
            If ICoreToAdd IsNot Nothing Then AddSimCores(ICoreToAdd)
        Next
    End Sub

    ''' <summary>
    ''' Wires the control bar, creates the initial instances, then sets the tooltips.
    ''' </summary>
    Public Sub CompleteBuild()
        ' Add menu commands for master 
        Try
            ' Any exception from GetOneSimCoreNamed or from GetSimDev is swallowed, so a missing
            ' or broken control bar does not throw here. TheControlBar keeps whatever value it
            ' had, and the test below decides what happens. The lookup searches simulation cores,
            ' and this class adds cores only in Build, so Build has to run before CompleteBuild.
            TheControlBar = GetOneSimCoreNamed("SySimControlBar").GetSimDev
        Catch
        End Try
        ' AddHandler adds a new subscription on every call. Running CompleteBuild twice on the
        ' same master would make each button click invoke its handler twice, so this method is
        ' meant to run once.
        If TheControlBar IsNot Nothing Then
            AddHandler TheControlBar.OCRun.Click, AddressOf DoRun
            ' The Exit button is wired to DoHalt and the Pause button to DoSuspend. The handler
            ' names therefore do not simply mirror the button names, which matters when tracing
            ' what a click does.
            AddHandler TheControlBar.OCExit.Click, AddressOf DoHalt
            AddHandler TheControlBar.OCPause.Click, AddressOf DoSuspend
            AddHandler TheControlBar.OCStep.Click, AddressOf DoStep
            AddHandler TheControlBar.OCLog.Click, AddressOf DoLog
            AddHandler TheControlBar.OCErrors.Click, AddressOf DoShowErrors
        Else
            ' MsgBox blocks until the user closes it. End then terminates the whole application at
            ' once, so no instances are created and no code after this point runs.
            MsgBox("Cannot run a simulation without a SySim Control Bar control",, "SySim")
            End
        End If
        ' Instantiate the initial instances
        If Not ErrorList.HasErrors Then
            ' CreateInitialInstances receives the same ErrorList that guarded this call. It runs
            ' before the second scan of the form, so the tooltip pass below works on the form as
            ' it stands after instantiation.
            GetFactory().CreateInitialInstances(ErrorList)
            ' A fresh list is filled by a second GetControlsOf call, because the list built in
            ' Build was local to that method and no longer exists.
            Dim CoresToAdd As New List(Of Control)
            GetControlsOf(TheForm, CoresToAdd)
            For Each C As Control In CoresToAdd
                Try
                    ' Holding the control as Object makes the next line a late-bound call. A
                    ' control with no SySimTooltip member throws MissingMemberException, which the
                    ' Catch swallows. That control and its children then get no tooltip, and the
                    ' loop moves on to the next control.
                    Dim TheCore As Object = C
                    Dim TT As String = TheCore.SySimTooltip
                    ' The text is set through the ToolTip returned by ActualForm.GetTheToolTip.
                    ' The same text goes on the control itself and then on each of its direct
                    ' children, so hovering over an inner part of a composite control shows the
                    ' same tooltip.
                    ActualForm.GetTheToolTip.SetToolTip(C, TT)
                    ' Only direct children are covered; controls nested two levels deep get no
                    ' tooltip. Because one Try wraps the whole body, an exception on any child
                    ' stops the rest of that control's children but not the outer loop over the
                    ' form's controls.
                    For Each K As Control In C.Controls
                        ActualForm.GetTheToolTip.SetToolTip(K, TT)
                    Next
                Catch
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Check adds nothing to OSimMaster.Check and only calls it, so this master is checked exactly
    ''' as the base class checks. Any extra checks for this simulation would go after the
    ''' MyBase.Check call.
    ''' </summary>
    Public Overrides Sub Check()
        MyBase.Check()
    End Sub
End Class
