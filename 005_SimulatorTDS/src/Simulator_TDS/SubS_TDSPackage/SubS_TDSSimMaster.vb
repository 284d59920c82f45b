' Builds and starts the SySim simulation for the SubS_TDS model on a Windows Forms form. The
' constructor names the simulation, makes this master the factory's master and registers a class
' descriptor for each model element, passing ErrorList to every registration. Build scans the
' form's controls and adds each one that converts to OISimDevice as a sim core. CompleteBuild then
' finds the control bar among those sim cores and wires its buttons. If ErrorList is still empty
' at that point, it creates the initial instances and attaches tooltips. InstanceFactory turns a
' type name, a containing instance and a role into a lookup key for ClassInstanceList.
Imports System.Windows.Forms
Imports SySimFWK
Imports Simulation_Package
Imports EULYNX_Profile
Imports EULYNX_Profile.Controls


Namespace Simulator_TDS.SubS_TDSPackage
''' <summary>
''' Master for one simulation. It relies on ErrorList, TheForm, TheControlBar, GetFactory,
''' AddSimCores and GetControlsOf, none of which are declared in this class. The intended call order
''' is constructor, then Build, then CompleteBuild. CompleteBuild's search for the control bar can
''' only find sim cores that Build has already added from the form.
''' </summary>
Public Class SubS_TDSSimMaster
	' Inherits from class OSimMaster
    Inherits OSimMaster
    ''' <summary>
    ''' This is the only accessor built as TSimRoleAccessorMany, and its target on the next line is
    ''' a List rather than a single reference. Every accessor gets Me and a role string that is
    ''' spelled exactly like the field it precedes. Renaming a field without changing the string
    ''' breaks that correspondence.
    ''' </summary>
    Private F1Accessor As New TSimRoleAccessorMany(Me, "F1", 1, -1)
    Private F1 As New List(Of F_Observe_Occupancy_Status)
    ''' <summary>
    ''' The pattern from here on repeats for every role. A TSimRoleAccessorOne is registered under
    ''' the role string, followed by a single field whose type is the model class or EULYNX_Profile
    ''' control declared for that role name.
    ''' </summary>
    Private F2Accessor As New TSimRoleAccessorOne(Me, "F2", 1, 1)
    Private F2 As F_SCI_TDS_Receive
    Private F3Accessor As New TSimRoleAccessorOne(Me, "F3", 1, 1)
    Private F3 As F_Handle_Commands
    Private F4Accessor As New TSimRoleAccessorOne(Me, "F4", 1, 1)
    Private F4 As F_Observe_Ability_to_be_Forced_to_clear
    Private F5Accessor As New TSimRoleAccessorOne(Me, "F5", 1, 1)
    Private F5 As F_SCI_TDS_Report_TVPS
    Private F6Accessor As New TSimRoleAccessorOne(Me, "F6", 1, 1)
    Private F6 As F_Monitor_Time_Values
    Private F7Accessor As New TSimRoleAccessorOne(Me, "F7", 1, 1)
    Private F7 As F_Perform_FC_P_Or_FC_P_A
    Private F8Accessor As New TSimRoleAccessorOne(Me, "F8", 1, 1)
    Private F8 As F_Handle_Internal_FC_U_Command
    Private F9Accessor As New TSimRoleAccessorOne(Me, "F9", 1, 1)
    Private F9 As F_TDS6_Maintainer_Commands_And_Messages
    Private F10Accessor As New TSimRoleAccessorOne(Me, "F10", 1, 1)
    Private F10 As F_SCI_TDS_Report_Track_Circuit
    Private F11Accessor As New TSimRoleAccessorOne(Me, "F11", 1, 1)
    Private F11 As F_Observe_Track_Circuits
    Private F12Accessor As New TSimRoleAccessorOne(Me, "F12", 1, 1)
    Private F12 As F_SCI_TDS_Report_TDP
    Private F13Accessor As New TSimRoleAccessorOne(Me, "F13", 1, 1)
    Private F13 As F_Observe_TDP
    Private S1Accessor As New TSimRoleAccessorOne(Me, "S1", 1, 1)
    Private S1 As S_SCI_TDS_Command
    Private S2Accessor As New TSimRoleAccessorOne(Me, "S2", 1, 1)
    Private S2 As S_SCI_TDS_Receive_TVPS
    Private S3Accessor As New TSimRoleAccessorOne(Me, "S3", 1, 1)
    Private S3 As S_SCI_TDS_Receive_Track_Circuit
    Private S4Accessor As New TSimRoleAccessorOne(Me, "S4", 1, 1)
    Private S4 As S_SCI_TDS_Receive_TDP
    ''' <summary>
    ''' From here on, most fields are typed as EULYNX_Profile controls rather than model classes.
    ''' These include combo and integer input boxes, pulse buttons, text and integer output boxes,
    ''' bool indicators, bool sliders and pulse indicators. They use the same accessor-plus-field
    ''' pairing as the model roles above.
    ''' </summary>
    Private d71Accessor As New TSimRoleAccessorOne(Me, "d71", 1, 1)
    Private d71 As Controls.InputComboBox.InputComboBox
    Private t70Accessor As New TSimRoleAccessorOne(Me, "t70", 1, 1)
    Private t70 As Controls.PulseButton.PulseButton
    Private t72Accessor As New TSimRoleAccessorOne(Me, "t72", 1, 1)
    Private t72 As Controls.PulseButton.PulseButton
    Private t73Accessor As New TSimRoleAccessorOne(Me, "t73", 1, 1)
    Private t73 As Controls.PulseButton.PulseButton
    Private t74Accessor As New TSimRoleAccessorOne(Me, "t74", 1, 1)
    Private t74 As Controls.PulseButton.PulseButton
    Private d75Accessor As New TSimRoleAccessorOne(Me, "d75", 1, 1)
    Private d75 As Controls.OutputTextBox.OutputTextBox
    Private d76Accessor As New TSimRoleAccessorOne(Me, "d76", 1, 1)
    Private d76 As Controls.BoolIndicator.BoolIndicator
    Private d77Accessor As New TSimRoleAccessorOne(Me, "d77", 1, 1)
    Private d77 As Controls.OutputIntegerBox.OutputIntegerBox
    Private d79Accessor As New TSimRoleAccessorOne(Me, "d79", 1, 1)
    Private d79 As Controls.OutputTextBox.OutputTextBox
    Private d80Accessor As New TSimRoleAccessorOne(Me, "d80", 1, 1)
    Private d80 As Controls.OutputTextBox.OutputTextBox
    Private d82Accessor As New TSimRoleAccessorOne(Me, "d82", 1, 1)
    Private d82 As Controls.OutputTextBox.OutputTextBox
    Private d83Accessor As New TSimRoleAccessorOne(Me, "d83", 1, 1)
    Private d83 As Controls.OutputTextBox.OutputTextBox
    Private d84Accessor As New TSimRoleAccessorOne(Me, "d84", 1, 1)
    Private d84 As Controls.OutputTextBox.OutputTextBox
    Private d66Accessor As New TSimRoleAccessorOne(Me, "d66", 1, 1)
    Private d66 As Controls.BoolIndicator.BoolIndicator
    Private d67Accessor As New TSimRoleAccessorOne(Me, "d67", 1, 1)
    Private d67 As Controls.OutputTextBox.OutputTextBox
    Private d68Accessor As New TSimRoleAccessorOne(Me, "d68", 1, 1)
    Private d68 As Controls.OutputTextBox.OutputTextBox
    Private d69Accessor As New TSimRoleAccessorOne(Me, "d69", 1, 1)
    Private d69 As Controls.OutputTextBox.OutputTextBox
    Private d64Accessor As New TSimRoleAccessorOne(Me, "d64", 1, 1)
    Private d64 As Controls.OutputTextBox.OutputTextBox
    Private d65Accessor As New TSimRoleAccessorOne(Me, "d65", 1, 1)
    Private d65 As Controls.OutputTextBox.OutputTextBox
    ''' <summary>
    ''' The capital-D roles in this block are typed as BoolSlider and InputIntegerBox controls, with
    ''' PulseButton fields interleaved under capital-T names. The lower-case d and t roles above are
    ''' mostly output boxes, indicators and buttons.
    ''' </summary>
    Private D26Accessor As New TSimRoleAccessorOne(Me, "D26", 1, 1)
    Private D26 As Controls.BoolSlider.BoolSlider
    Private D20Accessor As New TSimRoleAccessorOne(Me, "D20", 1, 1)
    Private D20 As Controls.BoolSlider.BoolSlider
    Private D21Accessor As New TSimRoleAccessorOne(Me, "D21", 1, 1)
    Private D21 As Controls.BoolSlider.BoolSlider
    Private D22Accessor As New TSimRoleAccessorOne(Me, "D22", 1, 1)
    Private D22 As Controls.BoolSlider.BoolSlider
    Private D23Accessor As New TSimRoleAccessorOne(Me, "D23", 1, 1)
    Private D23 As Controls.BoolSlider.BoolSlider
    Private D24Accessor As New TSimRoleAccessorOne(Me, "D24", 1, 1)
    Private D24 As Controls.BoolSlider.BoolSlider
    Private T34Accessor As New TSimRoleAccessorOne(Me, "T34", 1, 1)
    Private T34 As Controls.PulseButton.PulseButton
    Private T35Accessor As New TSimRoleAccessorOne(Me, "T35", 1, 1)
    Private T35 As Controls.PulseButton.PulseButton
    Private D25Accessor As New TSimRoleAccessorOne(Me, "D25", 1, 1)
    Private D25 As Controls.BoolSlider.BoolSlider
    Private D36Accessor As New TSimRoleAccessorOne(Me, "D36", 1, 1)
    Private D36 As Controls.OutputTextBox.OutputTextBox
    Private T37Accessor As New TSimRoleAccessorOne(Me, "T37", 1, 1)
    Private T37 As Controls.PulseButton.PulseButton
    Private T38Accessor As New TSimRoleAccessorOne(Me, "T38", 1, 1)
    Private T38 As Controls.PulseButton.PulseButton
    Private T39Accessor As New TSimRoleAccessorOne(Me, "T39", 1, 1)
    Private T39 As Controls.PulseButton.PulseButton
    Private D29Accessor As New TSimRoleAccessorOne(Me, "D29", 1, 1)
    Private D29 As Controls.InputIntegerBox.InputIntegerBox
    Private D28Accessor As New TSimRoleAccessorOne(Me, "D28", 1, 1)
    Private D28 As Controls.InputIntegerBox.InputIntegerBox
    Private D30Accessor As New TSimRoleAccessorOne(Me, "D30", 1, 1)
    Private D30 As Controls.InputIntegerBox.InputIntegerBox
    Private D31Accessor As New TSimRoleAccessorOne(Me, "D31", 1, 1)
    Private D31 As Controls.InputIntegerBox.InputIntegerBox
    Private T40Accessor As New TSimRoleAccessorOne(Me, "T40", 1, 1)
    Private T40 As Controls.PulseButton.PulseButton
    Private T41Accessor As New TSimRoleAccessorOne(Me, "T41", 1, 1)
    Private T41 As Controls.PulseButton.PulseButton
    Private T88Accessor As New TSimRoleAccessorOne(Me, "T88", 1, 1)
    Private T88 As Controls.PulseButton.PulseButton
    Private T43Accessor As New TSimRoleAccessorOne(Me, "T43", 1, 1)
    Private T43 As Controls.PulseButton.PulseButton
    Private D49Accessor As New TSimRoleAccessorOne(Me, "D49", 1, 1)
    Private D49 As Controls.BoolSlider.BoolSlider
    Private D48Accessor As New TSimRoleAccessorOne(Me, "D48", 1, 1)
    Private D48 As Controls.BoolSlider.BoolSlider
    Private D55Accessor As New TSimRoleAccessorOne(Me, "D55", 1, 1)
    Private D55 As Controls.InputIntegerBox.InputIntegerBox
    Private D56Accessor As New TSimRoleAccessorOne(Me, "D56", 1, 1)
    Private D56 As Controls.BoolSlider.BoolSlider
    Private D57Accessor As New TSimRoleAccessorOne(Me, "D57", 1, 1)
    Private D57 As Controls.BoolSlider.BoolSlider
    Private D58Accessor As New TSimRoleAccessorOne(Me, "D58", 1, 1)
    Private D58 As Controls.InputIntegerBox.InputIntegerBox
    Private T59Accessor As New TSimRoleAccessorOne(Me, "T59", 1, 1)
    Private T59 As Controls.PulseButton.PulseButton
    Private T60Accessor As New TSimRoleAccessorOne(Me, "T60", 1, 1)
    Private T60 As Controls.PulseButton.PulseButton
    Private T61Accessor As New TSimRoleAccessorOne(Me, "T61", 1, 1)
    Private T61 As Controls.PulseButton.PulseButton
    Private T62Accessor As New TSimRoleAccessorOne(Me, "T62", 1, 1)
    Private T62 As Controls.PulseButton.PulseButton
    Private D63Accessor As New TSimRoleAccessorOne(Me, "D63", 1, 1)
    Private D63 As Controls.BoolSlider.BoolSlider
    Private D32_TCAccessor As New TSimRoleAccessorOne(Me, "D32_TC", 1, 1)
    Private D32_TC As Controls.BoolSlider.BoolSlider
    Private T33Accessor As New TSimRoleAccessorOne(Me, "T33", 1, 1)
    Private T33 As Controls.PulseButton.PulseButton
    Private D35_ModeAccessor As New TSimRoleAccessorOne(Me, "D35_Mode", 1, 1)
    Private D35_Mode As Controls.InputComboBox.InputComboBox
    Private D32_ACAccessor As New TSimRoleAccessorOne(Me, "D32_AC", 1, 1)
    Private D32_AC As Controls.BoolSlider.BoolSlider
    ''' <summary>
    ''' This run of fields is typed as PulseIndicator, in contrast to the PulseButton fields
    ''' declared earlier under similar T and t names. The same numbers can appear in both groups, so
    ''' the letter case and the control type together tell the roles apart.
    ''' </summary>
    Private t75Accessor As New TSimRoleAccessorOne(Me, "t75", 1, 1)
    Private t75 As Controls.PulseIndicator.PulseIndicator
    Private t82Accessor As New TSimRoleAccessorOne(Me, "t82", 1, 1)
    Private t82 As Controls.PulseIndicator.PulseIndicator
    Private t83Accessor As New TSimRoleAccessorOne(Me, "t83", 1, 1)
    Private t83 As Controls.PulseIndicator.PulseIndicator
    Private t84Accessor As New TSimRoleAccessorOne(Me, "t84", 1, 1)
    Private t84 As Controls.PulseIndicator.PulseIndicator
    Private t66Accessor As New TSimRoleAccessorOne(Me, "t66", 1, 1)
    Private t66 As Controls.PulseIndicator.PulseIndicator
    Private t64Accessor As New TSimRoleAccessorOne(Me, "t64", 1, 1)
    Private t64 As Controls.PulseIndicator.PulseIndicator
    Private T36Accessor As New TSimRoleAccessorOne(Me, "T36", 1, 1)
    Private T36 As Controls.PulseIndicator.PulseIndicator
    Private FillinglevelAccessor As New TSimRoleAccessorOne(Me, "Fillinglevel", 1, 1)
    Private Fillinglevel As Controls.OutputIntegerBox.OutputIntegerBox
    ''' <summary>
    ''' The Gen_ prefixed roles that follow mix controls with the model-class roles S1Gen, F1gen,
    ''' H1, F2gen and F14. All of them use single-reference accessors, like every role except the
    ''' first.
    ''' </summary>
    Private S1GenAccessor As New TSimRoleAccessorOne(Me, "S1Gen", 1, 1)
    Private S1Gen As S_SCI_EfeS_Prim
    Private F1genAccessor As New TSimRoleAccessorOne(Me, "F1gen", 1, 1)
    Private F1gen As F_SCI_EfeS_Sec
    Private Gen_D2Accessor As New TSimRoleAccessorOne(Me, "Gen_D2", 1, 1)
    Private Gen_D2 As Controls.InputIntegerBox.InputIntegerBox
    Private Gen_D39Accessor As New TSimRoleAccessorOne(Me, "Gen_D39", 1, 1)
    Private Gen_D39 As Controls.BoolSlider.BoolSlider
    Private Gen_D3Accessor As New TSimRoleAccessorOne(Me, "Gen_D3", 1, 1)
    Private Gen_D3 As Controls.InputTextBox.InputTextBox
    Private Gen_D4Accessor As New TSimRoleAccessorOne(Me, "Gen_D4", 1, 1)
    Private Gen_D4 As Controls.InputTextBox.InputTextBox
    Private Gen_D60Accessor As New TSimRoleAccessorOne(Me, "Gen_D60", 1, 1)
    Private Gen_D60 As Controls.OutputTextBox.OutputTextBox
    Private Gen_T6Accessor As New TSimRoleAccessorOne(Me, "Gen_T6", 1, 1)
    Private Gen_T6 As Controls.PulseIndicator.PulseIndicator
    Private Gen_T20Accessor As New TSimRoleAccessorOne(Me, "Gen_T20", 1, 1)
    Private Gen_T20 As Controls.PulseButton.PulseButton
    Private Gen_T21Accessor As New TSimRoleAccessorOne(Me, "Gen_T21", 1, 1)
    Private Gen_T21 As Controls.PulseButton.PulseButton
    Private Gen_T22Accessor As New TSimRoleAccessorOne(Me, "Gen_T22", 1, 1)
    Private Gen_T22 As Controls.PulseButton.PulseButton
    Private Gen_T44Accessor As New TSimRoleAccessorOne(Me, "Gen_T44", 1, 1)
    Private Gen_T44 As Controls.PulseButton.PulseButton
    Private Gen_T45Accessor As New TSimRoleAccessorOne(Me, "Gen_T45", 1, 1)
    Private Gen_T45 As Controls.PulseButton.PulseButton
    Private Gen_T47Accessor As New TSimRoleAccessorOne(Me, "Gen_T47", 1, 1)
    Private Gen_T47 As Controls.PulseButton.PulseButton
    Private Gen_T48Accessor As New TSimRoleAccessorOne(Me, "Gen_T48", 1, 1)
    Private Gen_T48 As Controls.PulseButton.PulseButton
    Private Gen_T49Accessor As New TSimRoleAccessorOne(Me, "Gen_T49", 1, 1)
    Private Gen_T49 As Controls.PulseButton.PulseButton
    Private Gen_T12Accessor As New TSimRoleAccessorOne(Me, "Gen_T12", 1, 1)
    Private Gen_T12 As Controls.PulseIndicator.PulseIndicator
    Private Gen_T46Accessor As New TSimRoleAccessorOne(Me, "Gen_T46", 1, 1)
    Private Gen_T46 As Controls.PulseIndicator.PulseIndicator
    Private Gen_D23Accessor As New TSimRoleAccessorOne(Me, "Gen_D23", 1, 1)
    Private Gen_D23 As Controls.BoolSlider.BoolSlider
    Private Gen_T5Accessor As New TSimRoleAccessorOne(Me, "Gen_T5", 1, 1)
    Private Gen_T5 As Controls.PulseButton.PulseButton
    Private Gen_T10Accessor As New TSimRoleAccessorOne(Me, "Gen_T10", 1, 1)
    Private Gen_T10 As Controls.PulseButton.PulseButton
    Private Gen_d50Accessor As New TSimRoleAccessorOne(Me, "Gen_d50", 1, 1)
    Private Gen_d50 As Controls.OutputTextBox.OutputTextBox
    Private H1Accessor As New TSimRoleAccessorOne(Me, "H1", 1, 1)
    Private H1 As Hilfsblock
    Private F2genAccessor As New TSimRoleAccessorOne(Me, "F2gen", 1, 1)
    Private F2gen As F_EST_EfeS
    Private Gen_d51Accessor As New TSimRoleAccessorOne(Me, "Gen_d51", 1, 1)
    Private Gen_d51 As Controls.OutputTextBox.OutputTextBox
    Private Gen_d52Accessor As New TSimRoleAccessorOne(Me, "Gen_d52", 1, 1)
    Private Gen_d52 As Controls.OutputTextBox.OutputTextBox
    Private Gen_Finish_DataAccessor As New TSimRoleAccessorOne(Me, "Gen_Finish_Data", 1, 1)
    Private Gen_Finish_Data As Controls.PulseButton.PulseButton
    Private Gen_MaintenanceAccessor As New TSimRoleAccessorOne(Me, "Gen_Maintenance", 1, 1)
    Private Gen_Maintenance As Controls.PulseButton.PulseButton
    Private Gen_T1Accessor As New TSimRoleAccessorOne(Me, "Gen_T1", 1, 1)
    Private Gen_T1 As Controls.PulseButton.PulseButton
    Private Gen_T2Accessor As New TSimRoleAccessorOne(Me, "Gen_T2", 1, 1)
    Private Gen_T2 As Controls.PulseButton.PulseButton
    Private Gen_T3Accessor As New TSimRoleAccessorOne(Me, "Gen_T3", 1, 1)
    Private Gen_T3 As Controls.PulseButton.PulseButton
    Private Gen_T4Accessor As New TSimRoleAccessorOne(Me, "Gen_T4", 1, 1)
    Private Gen_T4 As Controls.PulseButton.PulseButton
    Private Gen_T7Accessor As New TSimRoleAccessorOne(Me, "Gen_T7", 1, 1)
    Private Gen_T7 As Controls.PulseButton.PulseButton
    Private Gen_D20Accessor As New TSimRoleAccessorOne(Me, "Gen_D20", 1, 1)
    Private Gen_D20 As Controls.BoolSlider.BoolSlider
    Private Gen_D3NAccessor As New TSimRoleAccessorOne(Me, "Gen_D3N", 1, 1)
    Private Gen_D3N As Controls.InputTextBox.InputTextBox
    Private Gen_D4NAccessor As New TSimRoleAccessorOne(Me, "Gen_D4N", 1, 1)
    Private Gen_D4N As Controls.InputTextBox.InputTextBox
    Private Gen_T12NAccessor As New TSimRoleAccessorOne(Me, "Gen_T12N", 1, 1)
    Private Gen_T12N As Controls.PulseIndicator.PulseIndicator
    Private Gen_T20NAccessor As New TSimRoleAccessorOne(Me, "Gen_T20N", 1, 1)
    Private Gen_T20N As Controls.PulseButton.PulseButton
    Private Gen_T21NAccessor As New TSimRoleAccessorOne(Me, "Gen_T21N", 1, 1)
    Private Gen_T21N As Controls.PulseButton.PulseButton
    Private Gen_T22_NAccessor As New TSimRoleAccessorOne(Me, "Gen_T22_N", 1, 1)
    Private Gen_T22_N As Controls.PulseButton.PulseButton
    Private Gen_T5NAccessor As New TSimRoleAccessorOne(Me, "Gen_T5N", 1, 1)
    Private Gen_T5N As Controls.PulseButton.PulseButton
    Private F14Accessor As New TSimRoleAccessorOne(Me, "F14", 1, 1)
    Private F14 As F_Monitor_Report_Status
    Private Gen_Reboot_RequiredAccessor As New TSimRoleAccessorOne(Me, "Gen_Reboot_Required", 1, 1)
    Private Gen_Reboot_Required As Controls.PulseButton.PulseButton
    Private Gen_Triggered_ResetAccessor As New TSimRoleAccessorOne(Me, "Gen_Triggered_Reset", 1, 1)
    Private Gen_Triggered_Reset As Controls.PulseButton.PulseButton
    Private Gen_D21Accessor As New TSimRoleAccessorOne(Me, "Gen_D21", 1, 1)
    Private Gen_D21 As Controls.InputIntegerBox.InputIntegerBox
    Private Gen_D50NAccessor As New TSimRoleAccessorOne(Me, "Gen_D50N", 1, 1)
    Private Gen_D50N As Controls.OutputTextBox.OutputTextBox
    Private Gen_D60NAccessor As New TSimRoleAccessorOne(Me, "Gen_D60N", 1, 1)
    Private Gen_D60N As Controls.OutputTextBox.OutputTextBox
    Private D50nAccessor As New TSimRoleAccessorOne(Me, "D50n", 1, 1)
    Private D50n As Controls.BoolSlider.BoolSlider
    ''' <summary>
    ''' This holds the form passed to the constructor, kept under its concrete SubS_TDSForm type so
    ''' that CompleteBuild can call GetTheToolTip on it. It has no role accessor, unlike every other
    ''' field above.
    ''' </summary>
    Private ActualForm As SubS_TDSForm

    ' List of classes whose instances can be generated at runtime
    Private ClassInstanceList As New SortedList(Of String, Type)


	' Constructor
    Public Sub New(ByVal F As Form)
        ' VB requires the base constructor call to be the first statement, so the form reaches
        ' OSimMaster before the name is set or any descriptor is registered.
        MyBase.New(F)
        ' Assigning the Form parameter to a SubS_TDSForm field is a run-time narrowing conversion.
        ' The caller must therefore pass a SubS_TDSForm, or InvalidCastException is thrown here,
        ' before the simulation is named or any descriptor is added.
        ActualForm = F
		' pass the simulation name to the factory
        SetName("SubS_TDS")
		' master is also factory
        GetFactory.SetMaster(Me)
		' Add descriptors of classes whose instances can be interactively instantiated by the user
        GetFactory.AddDescriptors(Nothing, "D20", GetType(D20), True, ErrorList)
        ' In every call the descriptor name string is identical to the type given to GetType, and
        ' the calls run in case-insensitive name order. Each call passes ErrorList, the same list
        ' CompleteBuild later tests with HasErrors. Anything recorded there during registration
        ' therefore stops CreateInitialInstances and the tooltip pass, while the control bar
        ' buttons are still wired.
        GetFactory.AddDescriptors(Nothing, "D21", GetType(D21), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "D22", GetType(D22), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "D23", GetType(D23), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "D24", GetType(D24), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "D25", GetType(D25), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "D26", GetType(D26), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "D28", GetType(D28), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "D29", GetType(D29), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "D30", GetType(D30), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "D31", GetType(D31), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "D32_AC", GetType(D32_AC), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "D32_TC", GetType(D32_TC), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "D35_Mode", GetType(D35_Mode), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "D36", GetType(D36), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "D48", GetType(D48), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "D49", GetType(D49), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "D50n", GetType(D50n), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "D55", GetType(D55), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "D56", GetType(D56), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "D57", GetType(D57), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "D58", GetType(D58), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "D63", GetType(D63), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "d64", GetType(d64), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "d65", GetType(d65), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "d66", GetType(d66), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "d67", GetType(d67), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "d68", GetType(d68), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "d69", GetType(d69), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "d71", GetType(d71), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "d75", GetType(d75), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "d76", GetType(d76), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "d77", GetType(d77), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "d79", GetType(d79), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "d80", GetType(d80), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "d82", GetType(d82), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "d83", GetType(d83), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "d84", GetType(d84), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "F1", GetType(F1), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "F10", GetType(F10), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "F11", GetType(F11), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "F12", GetType(F12), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "F13", GetType(F13), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "F14", GetType(F14), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "F1gen", GetType(F1gen), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "F2", GetType(F2), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "F2gen", GetType(F2gen), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "F3", GetType(F3), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "F4", GetType(F4), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "F5", GetType(F5), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "F6", GetType(F6), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "F7", GetType(F7), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "F8", GetType(F8), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "F9", GetType(F9), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Fillinglevel", GetType(Fillinglevel), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_D2", GetType(Gen_D2), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_D20", GetType(Gen_D20), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_D21", GetType(Gen_D21), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_D23", GetType(Gen_D23), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_D3", GetType(Gen_D3), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_D39", GetType(Gen_D39), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_D3N", GetType(Gen_D3N), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_D4", GetType(Gen_D4), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_D4N", GetType(Gen_D4N), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_d50", GetType(Gen_d50), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_D50N", GetType(Gen_D50N), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_d51", GetType(Gen_d51), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_d52", GetType(Gen_d52), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_D60", GetType(Gen_D60), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_D60N", GetType(Gen_D60N), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_Finish_Data", GetType(Gen_Finish_Data), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_Maintenance", GetType(Gen_Maintenance), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_Reboot_Required", GetType(Gen_Reboot_Required), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T1", GetType(Gen_T1), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T10", GetType(Gen_T10), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T12", GetType(Gen_T12), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T12N", GetType(Gen_T12N), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T2", GetType(Gen_T2), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T20", GetType(Gen_T20), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T20N", GetType(Gen_T20N), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T21", GetType(Gen_T21), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T21N", GetType(Gen_T21N), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T22", GetType(Gen_T22), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T22_N", GetType(Gen_T22_N), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T3", GetType(Gen_T3), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T4", GetType(Gen_T4), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T44", GetType(Gen_T44), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T45", GetType(Gen_T45), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T46", GetType(Gen_T46), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T47", GetType(Gen_T47), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T48", GetType(Gen_T48), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T49", GetType(Gen_T49), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T5", GetType(Gen_T5), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T5N", GetType(Gen_T5N), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T6", GetType(Gen_T6), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_T7", GetType(Gen_T7), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "Gen_Triggered_Reset", GetType(Gen_Triggered_Reset), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "H1", GetType(H1), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "S1", GetType(S1), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "S1Gen", GetType(S1Gen), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "S2", GetType(S2), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "S3", GetType(S3), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "S4", GetType(S4), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "T33", GetType(T33), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "T34", GetType(T34), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "T35", GetType(T35), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "T36", GetType(T36), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "T37", GetType(T37), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "T38", GetType(T38), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "T39", GetType(T39), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "T40", GetType(T40), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "T41", GetType(T41), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "T43", GetType(T43), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "T59", GetType(T59), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "T60", GetType(T60), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "T61", GetType(T61), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "T62", GetType(T62), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "t64", GetType(t64), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "t66", GetType(t66), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "t70", GetType(t70), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "t72", GetType(t72), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "t73", GetType(t73), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "t74", GetType(t74), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "t75", GetType(t75), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "t82", GetType(t82), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "t83", GetType(t83), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "t84", GetType(t84), True, ErrorList)
        GetFactory.AddDescriptors(Nothing, "T88", GetType(T88), True, ErrorList)
    End Sub

    ' Build the simulation by interrogating the presentation of the model
    Public Overrides Sub Build()
        ' Get all the classes from the user interface
        Dim ControlList As New List(Of Control)
        ' This collects the form's controls into a fresh list. CompleteBuild repeats the same call
        ' rather than reusing this list, so each pass sees the controls that exist when it runs.
        GetControlsOf(TheForm, ControlList)
        ' Copy all presentation classes to the list of SySim device classes
        For Each C As Control In ControlList
            ' The explicit = Nothing matters here. In VB a Dim inside a loop without an
            ' initializer keeps its value across iterations, so a failed cast on this control
            ' could otherwise leave the previous control's device in DT and add it twice.
            Dim DT As OISimDevice = Nothing
            ' CType from Control to the OISimDevice interface throws InvalidCastException for
            ' controls that do not implement it. The empty Catch turns that into "not a device",
            ' so plain Windows Forms controls are skipped instead of aborting Build.
            Try
                DT = CType(C, OISimDevice)
            Catch
            End Try
            If DT IsNot Nothing Then
                ' Only controls that implement OISimDevice become sim cores. CompleteBuild later
                ' looks one of them up by the name SySimControlBar, so that control must be on the
                ' form when Build runs.
                AddSimCores(DT)
            End If
        Next
    End Sub

    ' Complete the build
    Public Sub CompleteBuild()
        ' Connect the handlers to all the control buttons on the button bar found between loading a saved simulation state or start a new simulation
        ' Attach the method with the simulation start button, assumed to be named ControlBar in the simulation
        Try
            ' If no sim core has that name, or GetSimDev fails, the resulting exception is
            ' swallowed and TheControlBar keeps its previous value. The Nothing test that follows
            ' then decides whether the run can continue.
            TheControlBar = GetOneSimCoreNamed("SySimControlBar").GetSimDev()
        Catch
        End Try
        If TheControlBar IsNot Nothing Then
            ' The six buttons map as follows: Run to DoRun, Exit to DoHalt, Pause to DoSuspend,
            ' Step to DoStep, Log to DoLog and Errors to DoShowErrors. AddHandler adds rather than
            ' replaces, so a second CompleteBuild call would make each click raise its handler
            ' twice.
            AddHandler TheControlBar.OCRun.Click, AddressOf DoRun
            AddHandler TheControlBar.OCExit.Click, AddressOf DoHalt
            AddHandler TheControlBar.OCPause.Click, AddressOf DoSuspend
            AddHandler TheControlBar.OCStep.Click, AddressOf DoStep
            AddHandler TheControlBar.OCLog.Click, AddressOf DoLog
            AddHandler TheControlBar.OCErrors.Click, AddressOf DoShowErrors
        Else
            ' Starting, pausing and stopping are wired only through the control bar in this class.
            ' Without it, the message box is shown and the End statement on the next line
            ' terminates the whole application at once. Neither instance creation nor tooltips are
            ' reached.
            MsgBox("Cannot run a simulation without a SySim Control Bar control", , "PTC Integrity Modeler SySim")
            End
        End If

        ' Instances and tooltips are created only when ErrorList holds no errors at this point.
        ' The Errors button is wired above regardless, so the recorded problems can still be
        ' opened from the control bar.
        If Not ErrorList.HasErrors() Then
            ' create all initialized instances
            GetFactory.CreateInitialInstances(ErrorList)

            ' Add tooltips
            Dim ControlList As New List(Of Control)
            ' Controls are gathered again after CreateInitialInstances, so the tooltip pass works
            ' on the control set as it stands once initial instances exist.
            GetControlsOf(TheForm, ControlList)

            For Each C As Control In ControlList
                Dim DT As OISimDevice = Nothing
                Try
                    ' CObj makes the member access late-bound, so .SySimTooltip is resolved at run
                    ' time. A control that lacks that member throws, and the empty Catch below
                    ' skips it without a tooltip while the loop carries on with the next control.
                    With CObj(C)
                        ' The text is read once and reused for the control and each of its direct
                        ' children, so they all show identical tooltips.
                        Dim ThisToolTip As String = .SySimTooltip
                        ' The ToolTip component comes from ActualForm rather than from TheForm,
                        ' which is why the form had to be a SubS_TDSForm in the constructor.
                        ActualForm.GetTheToolTip().SetToolTip(C, ThisToolTip)

                        ' WinForms tooltips belong to individual controls, so hovering over a
                        ' child would not show the parent's text. Only direct children are covered
                        ' here, not controls nested deeper inside them.
                        For Each Child As Control In C.Controls
                            ActualForm.GetTheToolTip().SetToolTip(Child, ThisToolTip)
                        Next

                    End With
                Catch
                End Try
            Next
        End If
    End Sub

    ' The factory for instantiating instances at runtime
    ' Do not modify the defaults, since name calculation depends on naming assumptions
    Public Function InstanceFactory(ByVal TypeToInstantiate As String, ByVal InstanceToContain As Object, ByVal RoleToInsertInto As String) As Object
        Dim NewInstance As Object = Nothing
        ' InstanceToContain may be Nothing if the type to instantiate is an object of Framework, or the model
        ' In these two cases the InstanceToContain is the Simulation
        If InstanceToContain Is Nothing Then
            ' A missing container is treated as the simulation itself, which then takes the
            ' no-prefix branch below.
            InstanceToContain = Me
        End If
        ' Create name prefix
        Dim NewNamePrefix As String = ""
        ' If the instance to contain is the simulation then there is no prefix ToBeContained
        If InstanceToContain IsNot Me Then
            ' FullName is read late-bound from an Object parameter. The container must expose a
            ' FullName member at run time; otherwise a MissingMemberException is raised here.
            NewNamePrefix = InstanceToContain.FullName
        End If

        ' Now add the role to the name
        If NewNamePrefix <> "" Then
            ' The underscore is inserted only when a prefix exists, so names built for the
            ' simulation do not start with a separator.
            NewNamePrefix = NewNamePrefix & "_"
        End If
        ' For example, a container with FullName "Sys1" and role "F3" gives "Sys1_F3". With the
        ' simulation as container, the result is just "F3".
        NewNamePrefix = NewNamePrefix & RoleToInsertInto
        ' The key is the type and name to create
        Dim K As String = TypeToInstantiate & "$" & NewNamePrefix
        ' The key is the type name, a "$" and the prefix, so "F_Handle_Commands" placed into role
        ' "F3" of "Sys1" gives "F_Handle_Commands$Sys1_F3". SortedList compares string keys
        ' case-sensitively by default, so the casing of type, container name and role must match
        ' the stored key exactly.
        If ClassInstanceList.ContainsKey(K) Then
            ' ContainsKey is tested first because the Item property throws KeyNotFoundException
            ' for a key that is not present.
            Dim TheType As Type = ClassInstanceList.Item(K)
        End If
        ' return the instantiated component
        Return NewInstance
    End Function


	' Perform any specialty checks you require by overriding Check().
    Public Overrides Sub Check()
        ' Adds nothing beyond the base call, so the checks performed are exactly those of
        ' OSimMaster.Check.
        MyBase.Check()
    End Sub

End Class
End Namespace
