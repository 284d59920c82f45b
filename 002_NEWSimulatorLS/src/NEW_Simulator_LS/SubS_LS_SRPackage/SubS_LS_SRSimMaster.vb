Namespace NEW_Simulator_LS.SubS_LS_SRPackage
''' <summary>
''' Simulation master of SubS_LS_SR. It declares one role per composite block and per operator
''' control, and the constructor registers them with the factory. Build hands the device controls of
''' the form to AddSimCores. CompleteBuild wires the control bar, creates the initial instances and
''' sets the tooltips. Build and CompleteBuild each walk over every control of the form.
''' </summary>
Public Class SubS_LS_SRSimMaster
	Inherits SySimFWK.OSimMaster

	' SEMU Adapter Cores
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_SMI_T7Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_SMI_T7", 1, 1)
	''' <summary>
	''' Each role is a pair: an accessor created with the role name as a string, and the field that
	''' holds the role. The string must match the field name and the name passed to
	''' GetFactory.AddDescriptors in the constructor. Renaming a role therefore means changing all
	''' three places together. Every role below follows the same pattern; only the name, the summary
	''' and the control type change.
	''' </summary>
	Private In_SMI_T7 As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_SMI_T8Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_SMI_T8", 1, 1)
	Private In_SMI_T8 As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_SMI_T9Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_SMI_T9", 1, 1)
	Private In_SMI_T9 As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_SMI_T10Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_SMI_T10", 1, 1)
	Private In_SMI_T10 As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_EST_T1Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_EST_T1", 1, 1)
	Private In_EST_T1 As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_EST_T2Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_EST_T2", 1, 1)
	Private In_EST_T2 As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_EST_T3Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_EST_T3", 1, 1)
	Private In_EST_T3 As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_EST_T4Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_EST_T4", 1, 1)
	Private In_EST_T4 As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_EST_T7Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_EST_T7", 1, 1)
	Private In_EST_T7 As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_EST_T10Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_EST_T10", 1, 1)
	Private In_EST_T10 As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_EST_D20Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_EST_D20", 1, 1)
	Private In_EST_D20 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_SMI_T19Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_SMI_T19", 1, 1)
	Private Out_SMI_T19 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_SMI_T20Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_SMI_T20", 1, 1)
	Private Out_SMI_T20 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_EST_D18Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_EST_D18", 1, 1)
	Private Out_EST_D18 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_SCI_T5Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_SCI_T5", 1, 1)
	Private In_SCI_T5 As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_SCI_T13Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_SCI_T13", 1, 1)
	Private Out_SCI_T13 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_SCI_DT13_1Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_SCI_DT13_1", 1, 1)
	Private Out_SCI_DT13_1 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_SCI_DT13_3Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_SCI_DT13_3", 1, 1)
	Private Out_SCI_DT13_3 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_SCI_T14Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_SCI_T14", 1, 1)
	Private Out_SCI_T14 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_SCI_T15Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_SCI_T15", 1, 1)
	Private Out_SCI_T15 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_SCI_D10Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_SCI_D10", 1, 1)
	Private Out_SCI_D10 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
	''' <summary>
	''' F_SCI_LS_Receive: Composite
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Block1Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Block1", 1, 1)
	Private Block1 As Simulation_Package.F_SCI_LS_Receive
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_BL3_D4Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_BL3_D4", 1, 1)
	Private In_BL3_D4 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_BL3_D6Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_BL3_D6", 1, 1)
	Private In_BL3_D6 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_BL2_D7Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_BL2_D7", 1, 1)
	Private In_BL2_D7 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_BL2_D8Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_BL2_D8", 1, 1)
	Private In_BL2_D8 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_BL2_D9Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_BL2_D9", 1, 1)
	Private In_BL2_D9 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_BL1_T11Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL1_T11", 1, 1)
	Private Out_BL1_T11 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_BL1_T12Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL1_T12", 1, 1)
	Private Out_BL1_T12 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_SCI_D3Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_SCI_D3", 1, 1)
	Private In_SCI_D3 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_SCI_D4Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_SCI_D4", 1, 1)
	Private In_SCI_D4 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_BL3_D7Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_BL3_D7", 1, 1)
	Private In_BL3_D7 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_BL3_T5Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_BL3_T5", 1, 1)
	Private In_BL3_T5 As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_BL1_DT11_4Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL1_DT11_4", 1, 1)
	Private Out_BL1_DT11_4 As PredefinedControls.LedBulb
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_BL3_D9Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL3_D9", 1, 1)
	Private Out_BL3_D9 As PredefinedControls.LedBulb
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_BL3_D10Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL3_D10", 1, 1)
	Private Out_BL3_D10 As PredefinedControls.LedBulb
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_BL3_D11Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL3_D11", 1, 1)
	Private Out_BL3_D11 As PredefinedControls.LedBulb
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_BL2_D13Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL2_D13", 1, 1)
	Private Out_BL2_D13 As PredefinedControls.LedBulb
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_BL2_D14Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL2_D14", 1, 1)
	Private Out_BL2_D14 As PredefinedControls.LedBulb
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_BL2_D15Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL2_D15", 1, 1)
	Private Out_BL2_D15 As PredefinedControls.LedBulb
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_BL2_D16Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL2_D16", 1, 1)
	Private Out_BL2_D16 As PredefinedControls.LedBulb
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_BL2_D17Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL2_D17", 1, 1)
	Private Out_BL2_D17 As PredefinedControls.LedBulb
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_BL2_D18Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL2_D18", 1, 1)
	Private Out_BL2_D18 As PredefinedControls.LedBulb
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_BL2_D19Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL2_D19", 1, 1)
	Private Out_BL2_D19 As PredefinedControls.LedBulb
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_BL1_D30Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_BL1_D30", 1, 1)
	Private In_BL1_D30 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_BL3_ConfigAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_BL3_Config", 1, 1)
	Private In_BL3_Config As EULYNX_Profile.Controls.BoolSlider.BoolSlider
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_SMI_T21Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_SMI_T21", 1, 1)
	Private Out_SMI_T21 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_BL1_DT7_1Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL1_DT7_1", 1, 1)
	Private Out_BL1_DT7_1 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_BL1_DT8Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL1_DT8", 1, 1)
	Private Out_BL1_DT8 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_BL3_T8Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL3_T8", 1, 1)
	Private Out_BL3_T8 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
	''' <summary>
	''' ACT_SMI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_SCI_T12Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_SCI_T12", 1, 1)
	Private Out_SCI_T12 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_SCI_T20Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_SCI_T20", 1, 1)
	Private In_SCI_T20 As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_SCI_T21Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_SCI_T21", 1, 1)
	Private In_SCI_T21 As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_SCI_T22Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_SCI_T22", 1, 1)
	Private In_SCI_T22 As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' S_SCI_LS_Command: Composite
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Block4Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Block4", 1, 1)
	Private Block4 As Simulation_Package.S_SCI_LS_Command
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_BL4_T7Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL4_T7", 1, 1)
	Private Out_BL4_T7 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_BL4_T8Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL4_T8", 1, 1)
	Private Out_BL4_T8 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_BL4_DT7_2Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL4_DT7_2", 1, 1)
	Private Out_BL4_DT7_2 As PredefinedControls.LedBulb
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_BL4_DT7_1Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL4_DT7_1", 1, 1)
	Private Out_BL4_DT7_1 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_BL4_DT8Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL4_DT8", 1, 1)
	Private Out_BL4_DT8 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_S_SCI_T20Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_S_SCI_T20", 1, 1)
	Private In_S_SCI_T20 As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_S_SCI_T21Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_S_SCI_T21", 1, 1)
	Private In_S_SCI_T21 As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_S_SCI_T22Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_S_SCI_T22", 1, 1)
	Private In_S_SCI_T22 As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_S_SCI_D50Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_S_SCI_D50", 1, 1)
	Private Out_S_SCI_D50 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_S_SCI_T12Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_S_SCI_T12", 1, 1)
	Private Out_S_SCI_T12 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_S_SCI_T6Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_S_SCI_T6", 1, 1)
	Private Out_S_SCI_T6 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_S_SCI_D2Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_S_SCI_D2", 1, 1)
	Private In_S_SCI_D2 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_S_SCI_D3Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_S_SCI_D3", 1, 1)
	Private In_S_SCI_D3 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_S_SCI_D4Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_S_SCI_D4", 1, 1)
	Private In_S_SCI_D4 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private T5_Signal_AspectAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "T5_Signal_Aspect", 1, 1)
	Private T5_Signal_Aspect As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private T6_LuminosityAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "T6_Luminosity", 1, 1)
	Private T6_Luminosity As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_S_SCI_DT5_1Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_S_SCI_DT5_1", 1, 1)
	Private In_S_SCI_DT5_1 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_S_SCI_DT6Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_S_SCI_DT6", 1, 1)
	Private In_S_SCI_DT6 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_S_SCI_DT5_2Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_S_SCI_DT5_2", 1, 1)
	Private In_S_SCI_DT5_2 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
	''' <summary>
	''' F_Control_Luminosity: Composite
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Block6Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Block6", 1, 1)
	Private Block6 As Simulation_Package.F_Control_Luminosity
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_S_SCI_DT7Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_S_SCI_DT7", 1, 1)
	Private Out_S_SCI_DT7 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_S_SCI_T7Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_S_SCI_T7", 1, 1)
	Private Out_S_SCI_T7 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_S_SCI_T8Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_S_SCI_T8", 1, 1)
	Private Out_S_SCI_T8 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
	''' <summary>
	''' F_Control_Signal_Aspect: Composite
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Block7Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Block7", 1, 1)
	Private Block7 As Simulation_Package.F_Control_Signal_Aspect
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_S_SCI_T1Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_S_SCI_T1", 1, 1)
	Private Out_S_SCI_T1 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_S_SCI_T2Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_S_SCI_T2", 1, 1)
	Private Out_S_SCI_T2 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_S_SCI_DT1_1Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_S_SCI_DT1_1", 1, 1)
	Private Out_S_SCI_DT1_1 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_S_SCI_DT2Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_S_SCI_DT2", 1, 1)
	Private Out_S_SCI_DT2 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Out_S_SCI_DT1_2Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Out_S_SCI_DT1_2", 1, 1)
	Private Out_S_SCI_DT1_2 As PredefinedControls.LedBulb
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_S_SCI_D23Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_S_SCI_D23", 1, 1)
	Private In_S_SCI_D23 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_BL7_D21Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_BL7_D21", 1, 1)
	Private In_BL7_D21 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_BL1_D12Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_BL1_D12", 1, 1)
	Private In_BL1_D12 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
	''' <summary>
	''' S_SCI_LS_Receive: Composite
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Block3Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Block3", 1, 1)
	Private Block3 As Simulation_Package.S_SCI_LS_Receive
	''' <summary>
	''' F_SCI_LS_Report: Composite
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Block2Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Block2", 1, 1)
	Private Block2 As Simulation_Package.F_SCI_LS_Report
	''' <summary>
	''' F_Observe_Luminosity: Composite
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Block8Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Block8", 1, 1)
	Private Block8 As Simulation_Package.F_Observe_Luminosity
	''' <summary>
	''' F_Observe_Signal_Aspect: Composite
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Block5Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Block5", 1, 1)
	Private Block5 As Simulation_Package.F_Observe_Signal_Aspect
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private D9out_Set_SignalAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "D9out_Set_Signal", 1, 1)
	Private D9out_Set_Signal As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private D9out_Set_IntentionallyAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "D9out_Set_Intentionally", 1, 1)
	Private D9out_Set_Intentionally As EULYNX_Profile.Controls.BoolIndicator.BoolIndicator
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private D18in_Sensed_DarkAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "D18in_Sensed_Dark", 1, 1)
	Private D18in_Sensed_Dark As EULYNX_Profile.Controls.BoolSlider.BoolSlider
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private In_EST_D44Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "In_EST_D44", 1, 1)
	Private In_EST_D44 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private t23in_Signal_AspectAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "t23in_Signal_Aspect", 1, 1)
	Private t23in_Signal_Aspect As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private t25in_LuminosityAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "t25in_Luminosity", 1, 1)
	Private t25in_Luminosity As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_SCI: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private D9out_Set_LuminosityAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "D9out_Set_Luminosity", 1, 1)
	Private D9out_Set_Luminosity As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
	''' <summary>
	''' F_SCI_EfeS_Sec: Composite
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private F_SCI_GenAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "F_SCI_Gen", 1, 1)
	''' <summary>
	''' Here the role name and the type differ: the role is F_SCI_Gen while its type is
	''' F_SCI_EfeS_Sec. The same holds for S_SCI_Gen and F_EST_Gen below. The accessor string and
	''' the registration key use the role name, never the type name.
	''' </summary>
	Private F_SCI_Gen As Simulation_Package.F_SCI_EfeS_Sec
	''' <summary>
	''' S_SCI_EfeS_Prim: Composite
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private S_SCI_GenAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "S_SCI_Gen", 1, 1)
	Private S_SCI_Gen As Simulation_Package.S_SCI_EfeS_Prim
	''' <summary>
	''' F_EST_EfeS: Composite
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private F_EST_GenAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "F_EST_Gen", 1, 1)
	Private F_EST_Gen As Simulation_Package.F_EST_EfeS
	''' <summary>
	''' Hilfsblock: Composite
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private Help1Accessor As New SySimFWK.TSimRoleAccessorOne(Me, "Help1", 1, 1)
	Private Help1 As Simulation_Package.Hilfsblock
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private d52out_EST_EfeS_init_SubStateAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "d52out_EST_EfeS_init_SubState", 1, 1)
	Private d52out_EST_EfeS_init_SubState As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private T44in_Initiate_MaintenanceAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "T44in_Initiate_Maintenance", 1, 1)
	Private T44in_Initiate_Maintenance As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private T45in_Reset_Severe_ErrorAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "T45in_Reset_Severe_Error", 1, 1)
	Private T45in_Reset_Severe_Error As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private T47in_Con_Other_PDI_Version_AvailableAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "T47in_Con_Other_PDI_Version_Available", 1, 1)
	Private T47in_Con_Other_PDI_Version_Available As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private T48in_Disable_Or_Disconnect_PDI_EfeSAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "T48in_Disable_Or_Disconnect_PDI_EfeS", 1, 1)
	Private T48in_Disable_Or_Disconnect_PDI_EfeS As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private T49in_Enable_Or_Connect_PDI_EfeSAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "T49in_Enable_Or_Connect_PDI_EfeS", 1, 1)
	Private T49in_Enable_Or_Connect_PDI_EfeS As EULYNX_Profile.Controls.PulseButton.PulseButton
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private T46out_Con_Other_PDI_Version_RequestAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "T46out_Con_Other_PDI_Version_Request", 1, 1)
	Private T46out_Con_Other_PDI_Version_Request As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private D60out_PDI_Impermissible_ReasonAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "D60out_PDI_Impermissible_Reason", 1, 1)
	Private D60out_PDI_Impermissible_Reason As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private D39in_Con_Last_PDI_VersionAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "D39in_Con_Last_PDI_Version", 1, 1)
	Private D39in_Con_Last_PDI_Version As EULYNX_Profile.Controls.BoolSlider.BoolSlider
	''' <summary>
	''' ACT_EST: Actuator Core (direct connected with ports)
	''' </summary>
	''' <remarks>in front of actuate</remarks>
	Private DXout_Current_StatusAccessor As New SySimFWK.TSimRoleAccessorOne(Me, "DXout_Current_Status", 1, 1)
	Private DXout_Current_Status As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox



	''' <summary>
	''' Typed as the concrete form so that CompleteBuild can reach GetTheToolTip. It is set once, in
	''' the constructor.
	''' </summary>
	Private ActualForm As SubS_LS_SRForm
	''' <summary>
	''' Maps keys of the form "TypeName$Path", built in InstanceFactory, to the type to create for
	''' that type at that place. SortedList keys are unique: adding an existing key throws
	''' ArgumentException instead of replacing the entry, and an empty key is allowed but Nothing is
	''' not.
	''' </summary>
	Private ClassInstanceList As New SortedList (Of String, Type)

	''' <summary>
	''' Make the SpWnr to  SubS_LS_SR
	''' </summary>
	Public Sub New(F As Form)

		' The base constructor call must be the first statement of a Visual Basic constructor. The
		' field initializers of this class, including every TSimRoleAccessorOne created with Me,
		' run right after it. They therefore run before ActualForm is set, before SetName and
		' before the factory gets its master.
		MyBase.New(F)

		' F arrives typed as Form and is narrowed here to SubS_LS_SRForm without a check. Any
		' other form type throws InvalidCastException at this point, before SetName runs.
		' CompleteBuild needs ActualForm to reach GetTheToolTip.
		ActualForm = F

		' Very important !!! Must be the very first to occupy the base simulator name and must have exact the
		' name of the enclosing entity. The CLASS is in the Name of the Classifier SubS_LS_SR with all its Elements!
		SetName("SubS_LS_SR")

		' Very important: construct the one generic factory of the simulator
		GetFactory().SetMaster(Me)

		' Register the part-business classes that are subject to the simulation
		' i.e. each class and type in the SubS_LS_SRClassModelSimulation model!
		' The command format is 
		' Microsoft.VisualBasic.Package.Name.Block10 must be a class (or Functionblock) and inside
		' that class a constant string named Part_ID must be defined (see F_Control_Signal_Aspect as sample)

    ' CREATE & SMASH HANDLER FOR COMPOSITES = ALWAYS true
    ' CREATE & SMASH HANDLER FOR ElementaryComponents = ALWAYS true
 
    GetFactory.AddDescriptors(Nothing,"Block1",GetType(Block1),true,ErrorList)
    ' Each entry registers one role under its name, with Nothing as the first argument, and passes
    ' ErrorList so that problems are collected there. CompleteBuild creates no instances at all
    ' while ErrorList has errors. One bad entry here therefore leaves the whole simulation without
    ' instances. The entries are kept in case-insensitive name order, which makes a missing or
    ' duplicated role easy to spot against the fields.
    GetFactory.AddDescriptors(Nothing,"Block2",GetType(Block2),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Block3",GetType(Block3),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Block4",GetType(Block4),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Block5",GetType(Block5),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Block6",GetType(Block6),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Block7",GetType(Block7),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Block8",GetType(Block8),true,ErrorList)
    ' The operator controls are registered with the same call and the same flag as the composite
    ' blocks above. Buttons, sliders, boxes and indicators take no separate path.
    GetFactory.AddDescriptors(Nothing,"D18in_Sensed_Dark",GetType(D18in_Sensed_Dark),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"D39in_Con_Last_PDI_Version",GetType(D39in_Con_Last_PDI_Version),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"d52out_EST_EfeS_init_SubState",GetType(d52out_EST_EfeS_init_SubState),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"D60out_PDI_Impermissible_Reason",GetType(D60out_PDI_Impermissible_Reason),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"D9out_Set_Intentionally",GetType(D9out_Set_Intentionally),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"D9out_Set_Luminosity",GetType(D9out_Set_Luminosity),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"D9out_Set_Signal",GetType(D9out_Set_Signal),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"DXout_Current_Status",GetType(DXout_Current_Status),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"F_EST_Gen",GetType(F_EST_Gen),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"F_SCI_Gen",GetType(F_SCI_Gen),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Help1",GetType(Help1),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_BL1_D12",GetType(In_BL1_D12),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_BL1_D30",GetType(In_BL1_D30),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_BL2_D7",GetType(In_BL2_D7),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_BL2_D8",GetType(In_BL2_D8),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_BL2_D9",GetType(In_BL2_D9),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_BL3_Config",GetType(In_BL3_Config),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_BL3_D4",GetType(In_BL3_D4),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_BL3_D6",GetType(In_BL3_D6),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_BL3_D7",GetType(In_BL3_D7),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_BL3_T5",GetType(In_BL3_T5),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_BL7_D21",GetType(In_BL7_D21),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_EST_D20",GetType(In_EST_D20),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_EST_D44",GetType(In_EST_D44),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_EST_T1",GetType(In_EST_T1),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_EST_T10",GetType(In_EST_T10),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_EST_T2",GetType(In_EST_T2),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_EST_T3",GetType(In_EST_T3),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_EST_T4",GetType(In_EST_T4),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_EST_T7",GetType(In_EST_T7),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_S_SCI_D2",GetType(In_S_SCI_D2),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_S_SCI_D23",GetType(In_S_SCI_D23),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_S_SCI_D3",GetType(In_S_SCI_D3),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_S_SCI_D4",GetType(In_S_SCI_D4),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_S_SCI_DT5_1",GetType(In_S_SCI_DT5_1),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_S_SCI_DT5_2",GetType(In_S_SCI_DT5_2),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_S_SCI_DT6",GetType(In_S_SCI_DT6),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_S_SCI_T20",GetType(In_S_SCI_T20),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_S_SCI_T21",GetType(In_S_SCI_T21),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_S_SCI_T22",GetType(In_S_SCI_T22),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_SCI_D3",GetType(In_SCI_D3),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_SCI_D4",GetType(In_SCI_D4),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_SCI_T20",GetType(In_SCI_T20),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_SCI_T21",GetType(In_SCI_T21),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_SCI_T22",GetType(In_SCI_T22),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_SCI_T5",GetType(In_SCI_T5),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_SMI_T10",GetType(In_SMI_T10),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_SMI_T7",GetType(In_SMI_T7),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_SMI_T8",GetType(In_SMI_T8),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"In_SMI_T9",GetType(In_SMI_T9),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_BL1_DT11_4",GetType(Out_BL1_DT11_4),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_BL1_DT7_1",GetType(Out_BL1_DT7_1),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_BL1_DT8",GetType(Out_BL1_DT8),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_BL1_T11",GetType(Out_BL1_T11),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_BL1_T12",GetType(Out_BL1_T12),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_BL2_D13",GetType(Out_BL2_D13),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_BL2_D14",GetType(Out_BL2_D14),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_BL2_D15",GetType(Out_BL2_D15),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_BL2_D16",GetType(Out_BL2_D16),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_BL2_D17",GetType(Out_BL2_D17),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_BL2_D18",GetType(Out_BL2_D18),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_BL2_D19",GetType(Out_BL2_D19),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_BL3_D10",GetType(Out_BL3_D10),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_BL3_D11",GetType(Out_BL3_D11),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_BL3_D9",GetType(Out_BL3_D9),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_BL3_T8",GetType(Out_BL3_T8),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_BL4_DT7_1",GetType(Out_BL4_DT7_1),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_BL4_DT7_2",GetType(Out_BL4_DT7_2),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_BL4_DT8",GetType(Out_BL4_DT8),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_BL4_T7",GetType(Out_BL4_T7),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_BL4_T8",GetType(Out_BL4_T8),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_EST_D18",GetType(Out_EST_D18),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_S_SCI_D50",GetType(Out_S_SCI_D50),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_S_SCI_DT1_1",GetType(Out_S_SCI_DT1_1),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_S_SCI_DT1_2",GetType(Out_S_SCI_DT1_2),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_S_SCI_DT2",GetType(Out_S_SCI_DT2),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_S_SCI_DT7",GetType(Out_S_SCI_DT7),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_S_SCI_T1",GetType(Out_S_SCI_T1),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_S_SCI_T12",GetType(Out_S_SCI_T12),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_S_SCI_T2",GetType(Out_S_SCI_T2),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_S_SCI_T6",GetType(Out_S_SCI_T6),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_S_SCI_T7",GetType(Out_S_SCI_T7),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_S_SCI_T8",GetType(Out_S_SCI_T8),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_SCI_D10",GetType(Out_SCI_D10),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_SCI_DT13_1",GetType(Out_SCI_DT13_1),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_SCI_DT13_3",GetType(Out_SCI_DT13_3),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_SCI_T12",GetType(Out_SCI_T12),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_SCI_T13",GetType(Out_SCI_T13),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_SCI_T14",GetType(Out_SCI_T14),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_SCI_T15",GetType(Out_SCI_T15),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_SMI_T19",GetType(Out_SMI_T19),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_SMI_T20",GetType(Out_SMI_T20),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"Out_SMI_T21",GetType(Out_SMI_T21),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"S_SCI_Gen",GetType(S_SCI_Gen),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"t23in_Signal_Aspect",GetType(t23in_Signal_Aspect),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"t25in_Luminosity",GetType(t25in_Luminosity),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"T44in_Initiate_Maintenance",GetType(T44in_Initiate_Maintenance),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"T45in_Reset_Severe_Error",GetType(T45in_Reset_Severe_Error),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"T46out_Con_Other_PDI_Version_Request",GetType(T46out_Con_Other_PDI_Version_Request),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"T47in_Con_Other_PDI_Version_Available",GetType(T47in_Con_Other_PDI_Version_Available),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"T48in_Disable_Or_Disconnect_PDI_EfeS",GetType(T48in_Disable_Or_Disconnect_PDI_EfeS),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"T49in_Enable_Or_Connect_PDI_EfeS",GetType(T49in_Enable_Or_Connect_PDI_EfeS),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"T5_Signal_Aspect",GetType(T5_Signal_Aspect),true,ErrorList)
    GetFactory.AddDescriptors(Nothing,"T6_Luminosity",GetType(T6_Luminosity),true,ErrorList)
	End Sub

	''' <summary>
	''' Simulation builds up itself - looks for OCSimuCore and blueprint classes to initialize all
	''' </summary>
	Public Overrides Sub Build()
		' The list is rebuilt from scratch on each call. Calling Build a second time would call
		' AddSimCores again for the same controls.
		Dim ListOfControls As New List(Of Control)
		GetControlsOf(TheForm, ListOfControls)
		For Each cnt As Control In ListOfControls
			' The explicit "= Nothing" is required. In Visual Basic a local declared inside a loop
			' without an initializer keeps its value from the previous pass. Without it, a control
			' that fails the cast below would hand the previous device to AddSimCores a second
			' time.
			Dim thiscore As SySimFWK.OISimDevice = Nothing
			Try
				' This is an implicit conversion from Control to the OISimDevice interface. Visual
				' Basic allows it only because strict typing is off. A control that does not
				' implement the interface throws InvalidCastException here. The Catch swallows it
				' and thiscore stays Nothing, so plain labels, panels and buttons are skipped
				' without any entry in the error list.
				thiscore = cnt
			Catch
				' Do nothing
			End Try
			' Only controls that passed the cast become simulation cores. A device control that
			' fails the cast is left out silently, so check here first when a control on the form
			' never reacts during a run.
			If thiscore IsNot Nothing Then
				AddSimCores(thiscore)
			End If
		Next
	End Sub

	''' <summary>
	''' Get hold of some control bar to get a stop and stepping interface 
	''' </summary>
	''' <remarks>Do all SMASH and ADD checks and start everything</remarks>
	Public Sub CompleteBuild()
		' If there is somewhere (not nec.) a SySimControlBar on the form, it will be used!
		Try
			' If the lookup or the chained GetSimDev call throws, the Catch leaves TheControlBar
			' unassigned. The check right below then decides whether the simulation may go on.
			TheControlBar = GetOneSimCoreNamed("SySimControlBar").GetSimDev
		Catch
			' Do nothing  --> anyway no control bar; full headless simulation
		End Try
		' In case there is a simulation control bar use it, else simple run
		If TheControlBar IsNot Nothing Then
			' AddHandler adds a new subscription on every call. Calling CompleteBuild twice would
			' run each handler twice per click. Run, Step, Log and Errors map to handlers of
			' matching names.
			AddHandler TheControlBar.OCRun.Click, AddressOf DoRun
			' The names differ here: the Exit button halts the simulation through DoHalt, and the
			' Pause button below calls DoSuspend.
			AddHandler TheControlBar.OCExit.Click, AddressOf DoHalt
			AddHandler TheControlBar.OCPause.Click, AddressOf DoSuspend
			AddHandler TheControlBar.OCStep.Click, AddressOf DoStep
			AddHandler TheControlBar.OCLog.Click, AddressOf DoLog
			AddHandler TheControlBar.OCErrors.Click, AddressOf DoShowErrors
		Else
			' Without a control bar the run cannot be steered, so the process stops here. The
			' message box is modal and blocks until OK is pressed. End then terminates at once: no
			' line after it runs, including instance creation, and Dispose is not called on open
			' objects.
			MsgBox("Cannot run a simulation without a SySim Control Bar control", MsgBoxStyle.OkOnly, "PTC Integrity Modeler SySim")
			End
		End If

		' Instance creation and tooltips both depend on a registration without errors. When
		' ErrorList already holds errors, this method returns without any message of its own. The
		' Errors button wired above calls DoShowErrors.
		If Not (ErrorList.HasErrors) Then
			' All sub structures are initialized in dependency to the enclosing ones recursivly
			GetFactory.CreateInitialInstances(ErrorList)
			' The controls are collected again instead of reusing the list from Build. The
			' tooltips therefore reach whatever is on the form after CreateInitialInstances has
			' run.
			Dim ListOfControls As New List(Of Control)
			GetControlsOf(TheForm, ListOfControls)
			For Each cnt As Control In ListOfControls
				Dim thiscore As SySimFWK.OISimDevice = Nothing
				Try
					' CObj switches to late binding, so any control type can be asked for
					' SySimTooltip. Controls without that member throw MissingMemberException,
					' which the Catch swallows; those controls simply get no tooltip.
					With CObj(cnt)
						Dim tooltext As String = .SySimTooltip
						ActualForm.GetTheToolTip.SetToolTip(cnt, tooltext)
						' Child controls get the same text, so the tooltip shows wherever the
						' pointer rests on a composite control. Only direct children are covered,
						' because Controls does not include grandchildren. If setting the text on
						' one child throws, the Catch also skips the remaining children of that
						' control.
						For Each ctrl As Control In cnt.Controls
							ActualForm.GetTheToolTip.SetToolTip(ctrl, tooltext)
						Next
					End With
				Catch
					'Do nothing
				End Try
			Next
		End If
	End Sub

	''' <summary>
	''' This is a hardwired multiplexer station for Instance generation of the SubS
	''' </summary>
	''' <param name="TypeToInstantiate">Type from outer part</param>
	''' <param name="InstanceToContain">The generated FB ought to be contained in</param>
	''' <param name="RoleToInsertInto">Role name inside the FB there the new FB is inserted</param>
	''' <returns>The new instance of the FB</returns>
	Public Function InstanceFactory(TypeToInstantiate As String, _
			InstanceToContain As Object, _
			RoleToInsertInto As String) As Object

		Dim _theinstance As Object = Nothing

		' A missing container stands for the master itself. The role is then top level and gets no
		' prefix.
		If InstanceToContain Is Nothing Then InstanceToContain = Me
		Dim _BigName As String = ""
		' "Is" compares references, so only this very master object counts as top level. Any other
		' container contributes its FullName, even if it is another master.
		If Not (InstanceToContain Is Me) Then
			' FullName is resolved at run time because InstanceToContain is typed Object. A
			' container without a FullName member throws MissingMemberException here. A FullName
			' of Nothing or "" leaves _BigName empty, so the key becomes the same as for a
			' top-level role.
			_BigName = InstanceToContain.FullName
		End If

		' The separator is added only after a non-empty prefix, so a top-level key never starts
		' with "_".
		If _BigName <> "" Then
			_BigName &= "_"
		End If

		' The role is appended as given; a role of Nothing appends nothing, so the key then ends
		' right after the prefix or right after "$".
		_BigName &= RoleToInsertInto
		' The key has the form type name, then "$", then the path. Example: type
		' "F_Control_Signal_Aspect", container FullName "Block7" and role "Lamp" give
		' "F_Control_Signal_Aspect$Block7_Lamp". With no container the same call gives
		' "F_Control_Signal_Aspect$Lamp". "_" joins the path parts and may also occur inside
		' names, so container "A" with role "B_C" and container "A_B" with role "C" both end in
		' "$A_B_C" and share one entry.
		Dim _suchtypeandwhere As String = TypeToInstantiate & "$" & _BigName

		If ClassInstanceList.ContainsKey(_suchtypeandwhere) Then
			Dim _typetoinstantiate As Type = ClassInstanceList.Item(_suchtypeandwhere)
		End If

		Return _theinstance
	End Function

	''' <summary>
	''' Calls the OSimMaster.check routine to check wether simulation is complete and starts it  
	''' </summary>
	Public Overrides Sub Check()
		MyBase.Check()
	End Sub

End Class
End Namespace
