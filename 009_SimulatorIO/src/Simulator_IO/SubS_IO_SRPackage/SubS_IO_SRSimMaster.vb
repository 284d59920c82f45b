' Declares the role bindings of the SubS_IO_SR simulation master, which derives from OSimMaster.
' For each role it keeps a pair: a TSimRoleAccessorOne made with this master and the role's name,
' and a field whose declared type fixes what the role holds. That is either a WinForms-based
' control from EULYNX_Profile.Controls (pulse buttons and indicators, sliders, input and output
' boxes) or a component from NEW_LS_Components. The role strings are the same names that the
' constructor in the Build part registers with AddDescriptors. All accessors are field
' initializers, so they exist before the constructor body registers descriptors and before Build
' and CompleteBuild run.
Imports Simulator_IO.SubS_IO_SRPackage
Imports System.Runtime.CompilerServices

Namespace Simulator_IO.SubS_IO_SRPackage


Partial Public Class SubS_IO_SRSimMaster
Inherits SySimFWK.OSimMaster

''' <summary>
''' Pattern for every pair below: the accessor gets Me as owner, the role name as a string literal,
''' and 1 and 1 as its last two arguments. In VB, instance field initializers run right after the
''' MyBase.New call in Sub New and before the rest of its body. So this accessor exists before
''' SetName, SetMaster and AddDescriptors are called. The accessor is given the string, not the
''' field name, so a rename has to change both the literal and the matching AddDescriptors name.
''' </summary>
Private Out_BL1_T100Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL1_T100", 1, 1) 
''' <summary>
''' PulseIndicator type, used here for an output role. The same type is used by the other *_T100,
''' *_T200, *_T400 and several SMI/SCI/S_IO output roles below.
''' </summary>
Private Out_BL1_T100 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
Private Out_BL1_DT100_1Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL1_DT100_1", 1, 1) 
''' <summary>
''' The DT fields that go with a T pulse are OutputTextBox controls. Each pulse indicator in this
''' group is followed by its two text outputs, _1 and _2.
''' </summary>
Private Out_BL1_DT100_1 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private Out_BL1_DT100_2Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL1_DT100_2", 1, 1) 
Private Out_BL1_DT100_2 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private Out_BL1_DT200_1Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL1_DT200_1", 1, 1) 
Private Out_BL1_DT200_1 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private Out_BL1_T200Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL1_T200", 1, 1) 
Private Out_BL1_T200 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
Private Out_BL1_DT200_2Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL1_DT200_2", 1, 1) 
Private Out_BL1_DT200_2 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private In_BL1_T300Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL1_T300", 1, 1) 
''' <summary>
''' The one input in this first block: a PulseButton, as opposed to the PulseIndicator type used by
''' the Out_ roles around it.
''' </summary>
Private In_BL1_T300 As EULYNX_Profile.Controls.PulseButton.PulseButton
Private Out_BL1_T400Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL1_T400", 1, 1) 
Private Out_BL1_T400 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
Private Out_BL1_DT400_1Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL1_DT400_1", 1, 1) 
Private Out_BL1_DT400_1 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private Out_BL1_DT400_2Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL1_DT400_2", 1, 1) 
Private Out_BL1_DT400_2 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private In_BL3_D6Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL3_D6", 1, 1) 
''' <summary>
''' BoolSlider type, used for true/false input roles here and in the In_BL3/In_BL4/In_BL5/In_BL6
''' sliders, Con_MDM_Used, Checksum_Used, S_SCI_D39_New and In_BL1_D24_ further down.
''' </summary>
Private In_BL3_D6 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
Private In_BL7_D4Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL7_D4", 1, 1) 
''' <summary>
''' InputIntegerBox type, for numeric inputs. The In_BL5/6/7/8/9/10 D4–D6 style roles and S_SCI_D2
''' and EST_D21_tmax also use it.
''' </summary>
Private In_BL7_D4 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
Private In_BL6_D4Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL6_D4", 1, 1) 
''' <summary>
''' InputComboBox type, for inputs chosen from a list. Most BL8, BL9 and BL10 D1–D3 roles and the
''' In_BL1_DT300 pair share this type.
''' </summary>
Private In_BL6_D4 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
Private In_BL10_D1Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL10_D1", 1, 1) 
Private In_BL10_D1 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
Private In_BL1_DT300_2Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL1_DT300_2", 1, 1) 
Private In_BL1_DT300_2 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
Private In_BL9_D1Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL9_D1", 1, 1) 
Private In_BL9_D1 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
Private In_BL9_D2Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL9_D2", 1, 1) 
Private In_BL9_D2 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
Private In_BL1_DT300_1Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL1_DT300_1", 1, 1) 
''' <summary>
''' The DT300 inputs are combo boxes, while the matching Out_BL1_1_DT300 roles further down are
''' OutputTextBox controls.
''' </summary>
Private In_BL1_DT300_1 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
Private Out_BL5_D1Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL5_D1", 1, 1) 
Private Out_BL5_D1 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private Out_BL5_D2Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL5_D2", 1, 1) 
Private Out_BL5_D2 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private In_BL5_D5Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL5_D5", 1, 1) 
Private In_BL5_D5 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
Private In_BL5_D3Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL5_D3", 1, 1) 
Private In_BL5_D3 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
Private In_BL5_D4Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL5_D4", 1, 1) 
Private In_BL5_D4 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
Private In_BL8_D2Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL8_D2", 1, 1) 
Private In_BL8_D2 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
Private In_BL9_D3Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL9_D3", 1, 1) 
Private In_BL9_D3 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
Private Out_BL7_D2Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL7_D2", 1, 1) 
''' <summary>
''' Although the name starts with Out_, the declared type is InputComboBox, the same as the In_
''' combo roles. Out_BL7_D1 and Out_BL7_D3 are declared the same way, while Out_BL5 and Out_BL6
''' D1/D2 are OutputTextBox.
''' </summary>
Private Out_BL7_D2 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
Private Out_BL7_D1Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL7_D1", 1, 1) 
Private Out_BL7_D1 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
Private In_BL10_D3Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL10_D3", 1, 1) 
Private In_BL10_D3 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
Private In_BL8_D1Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL8_D1", 1, 1) 
Private In_BL8_D1 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
Private In_BL8_D3Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL8_D3", 1, 1) 
Private In_BL8_D3 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
Private Out_BL7_D3Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL7_D3", 1, 1) 
Private Out_BL7_D3 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
Private In_BL7_D5Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL7_D5", 1, 1) 
Private In_BL7_D5 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
Private In_BL7_D6Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL7_D6", 1, 1) 
Private In_BL7_D6 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
Private Out_BL6_D1Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL6_D1", 1, 1) 
Private Out_BL6_D1 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private Out_BL6_D2Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL6_D2", 1, 1) 
Private Out_BL6_D2 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private In_BL6_D3Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL6_D3", 1, 1) 
Private In_BL6_D3 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
Private In_BL6_D5Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL6_D5", 1, 1) 
Private In_BL6_D5 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
Private In_BL8_D4Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL8_D4", 1, 1) 
Private In_BL8_D4 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
Private In_BL8_D5Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL8_D5", 1, 1) 
Private In_BL8_D5 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
Private In_BL8_D6Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL8_D6", 1, 1) 
Private In_BL8_D6 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
Private In_BL9_D6Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL9_D6", 1, 1) 
Private In_BL9_D6 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
Private In_BL10_D5Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL10_D5", 1, 1) 
Private In_BL10_D5 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
Private In_BL10_D6Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL10_D6", 1, 1) 
Private In_BL10_D6 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
Private In_BL10_D2Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL10_D2", 1, 1) 
Private In_BL10_D2 As EULYNX_Profile.Controls.InputComboBox.InputComboBox
Private SMI_T6XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SMI_T6X", 1, 1) 
''' <summary>
''' The SMI_T6X to SMI_T12X roles are all PulseButton controls. Their order here differs from the
''' name order (T12X comes before T11X), which has no effect because each accessor is looked up by
''' its string.
''' </summary>
Private SMI_T6X As EULYNX_Profile.Controls.PulseButton.PulseButton
Private SMI_T7XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SMI_T7X", 1, 1) 
Private SMI_T7X As EULYNX_Profile.Controls.PulseButton.PulseButton
Private SMI_T8XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SMI_T8X", 1, 1) 
Private SMI_T8X As EULYNX_Profile.Controls.PulseButton.PulseButton
Private SMI_T9XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SMI_T9X", 1, 1) 
Private SMI_T9X As EULYNX_Profile.Controls.PulseButton.PulseButton
Private SMI_T10XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SMI_T10X", 1, 1) 
Private SMI_T10X As EULYNX_Profile.Controls.PulseButton.PulseButton
Private SMI_T12XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SMI_T12X", 1, 1) 
Private SMI_T12X As EULYNX_Profile.Controls.PulseButton.PulseButton
Private SMI_T11XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SMI_T11X", 1, 1) 
Private SMI_T11X As EULYNX_Profile.Controls.PulseButton.PulseButton
''' <summary>
''' The EST_T1X–T5X and T7X roles are PulseButtons, while EST_T12X below is a PulseIndicator. The
''' declared type, not the name pattern, tells inputs from outputs.
''' </summary>
Private EST_T2XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "EST_T2X", 1, 1) 
Private EST_T2X As EULYNX_Profile.Controls.PulseButton.PulseButton
Private EST_T3XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "EST_T3X", 1, 1) 
Private EST_T3X As EULYNX_Profile.Controls.PulseButton.PulseButton
Private EST_T4XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "EST_T4X", 1, 1) 
Private EST_T4X As EULYNX_Profile.Controls.PulseButton.PulseButton
Private EST_T7XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "EST_T7X", 1, 1) 
Private EST_T7X As EULYNX_Profile.Controls.PulseButton.PulseButton
Private EST_T1XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "EST_T1X", 1, 1) 
Private EST_T1X As EULYNX_Profile.Controls.PulseButton.PulseButton
Private EST_T5XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "EST_T5X", 1, 1) 
Private EST_T5X As EULYNX_Profile.Controls.PulseButton.PulseButton
Private SMI_T19XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SMI_T19X", 1, 1) 
''' <summary>
''' SMI_T19X, SMI_T20X and later SMI_T21X are PulseIndicators, unlike the earlier SMI_T*X buttons.
''' </summary>
Private SMI_T19X As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
Private SMI_T20XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SMI_T20X", 1, 1) 
Private SMI_T20X As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
Private SCI_D4XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SCI_D4X", 1, 1) 
''' <summary>
''' SCI_D4X and SCI_D3X are InputTextBox controls, a free-text input type distinct from the combo
''' and integer boxes.
''' </summary>
Private SCI_D4X As EULYNX_Profile.Controls.InputTextBox.InputTextBox
Private SCI_D3XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SCI_D3X", 1, 1) 
Private SCI_D3X As EULYNX_Profile.Controls.InputTextBox.InputTextBox
Private EST_T12XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "EST_T12X", 1, 1) 
Private EST_T12X As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
Private SCI_T5XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SCI_T5X", 1, 1) 
''' <summary>
''' SCI_T5X is a PulseButton, while SCI_T13X–T15X are PulseIndicators and SCI_T20X–T22X are
''' PulseButtons again.
''' </summary>
Private SCI_T5X As EULYNX_Profile.Controls.PulseButton.PulseButton
Private SCI_T14XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SCI_T14X", 1, 1) 
Private SCI_T14X As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
Private SCI_T15XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SCI_T15X", 1, 1) 
Private SCI_T15X As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
Private SCP_DisconnectedAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SCP_Disconnected", 1, 1) 
''' <summary>
''' SCP_Disconnected is a PulseButton role, triggered by a pulse rather than held as a state like
''' the sliders.
''' </summary>
Private SCP_Disconnected As EULYNX_Profile.Controls.PulseButton.PulseButton
Private Con_MDM_UsedAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Con_MDM_Used", 1, 1) 
Private Con_MDM_Used As EULYNX_Profile.Controls.BoolSlider.BoolSlider
Private SCI_T13XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SCI_T13X", 1, 1) 
Private SCI_T13X As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
Private SCI_DT13_AXAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SCI_DT13_AX", 1, 1) 
''' <summary>
''' SCI_DT13_AX and SCI_DT13_CX are both OutputTextBox controls, shown next to the SCI_T13X
''' indicator.
''' </summary>
Private SCI_DT13_AX As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private SCI_DT13_CXAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SCI_DT13_CX", 1, 1) 
Private SCI_DT13_CX As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private EST_EfeS_GenAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "EST_EfeS_Gen", 1, 1) 
Private EST_EfeS_Gen As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private In_BL6_D6Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL6_D6", 1, 1) 
Private In_BL6_D6 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
Private In_BL5_D6Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL5_D6", 1, 1) 
Private In_BL5_D6 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
Private In_BL6__D12Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL6__D12", 1, 1) 
''' <summary>
''' The role string keeps the double underscore exactly as in the field name, and the constructor
''' registers "In_BL6__D12" the same way. The In_BL5__D12, In_BL6__D11 and In_BL5__D11 roles follow
''' the same spelling.
''' </summary>
Private In_BL6__D12 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
Private In_BL5__D12Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL5__D12", 1, 1) 
Private In_BL5__D12 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
Private In_BL6__D11Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL6__D11", 1, 1) 
Private In_BL6__D11 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
Private In_BL5__D11Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL5__D11", 1, 1) 
Private In_BL5__D11 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
Private In_BL3_D200Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL3_D200", 1, 1) 
Private In_BL3_D200 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
Private In_BL3_D100Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL3_D100", 1, 1) 
Private In_BL3_D100 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
Private In_BL4_D200Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL4_D200", 1, 1) 
Private In_BL4_D200 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
Private In_BL4_D100Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL4_D100", 1, 1) 
Private In_BL4_D100 As EULYNX_Profile.Controls.BoolSlider.BoolSlider
Private SMI_T21XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SMI_T21X", 1, 1) 
Private SMI_T21X As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
Private SCI_T20XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SCI_T20X", 1, 1) 
Private SCI_T20X As EULYNX_Profile.Controls.PulseButton.PulseButton
Private SCI_T21XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SCI_T21X", 1, 1) 
Private SCI_T21X As EULYNX_Profile.Controls.PulseButton.PulseButton
Private SCI_T22XAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SCI_T22X", 1, 1) 
Private SCI_T22X As EULYNX_Profile.Controls.PulseButton.PulseButton
Private SCI_EfeS_GenAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SCI_EfeS_Gen", 1, 1) 
Private SCI_EfeS_Gen As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private S_SCI_D2Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_SCI_D2", 1, 1) 
''' <summary>
''' Within the S_SCI_D roles the types differ: D2 is an InputIntegerBox, while D3 and D4 are
''' InputTextBox controls.
''' </summary>
Private S_SCI_D2 As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
Private S_SCI_D3Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_SCI_D3", 1, 1) 
Private S_SCI_D3 As EULYNX_Profile.Controls.InputTextBox.InputTextBox
Private S_SCI_D4Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_SCI_D4", 1, 1) 
Private S_SCI_D4 As EULYNX_Profile.Controls.InputTextBox.InputTextBox
Private S_SCI_T6Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_SCI_T6", 1, 1) 
''' <summary>
''' S_SCI_T6, T7, T8 and T12 are PulseIndicators, while S_SCI_T20–T22 are PulseButtons.
''' </summary>
Private S_SCI_T6 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
Private S_SCI_T12Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_SCI_T12", 1, 1) 
Private S_SCI_T12 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
Private S_SCI_T20Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_SCI_T20", 1, 1) 
Private S_SCI_T20 As EULYNX_Profile.Controls.PulseButton.PulseButton
Private S_SCI_T21Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_SCI_T21", 1, 1) 
Private S_SCI_T21 As EULYNX_Profile.Controls.PulseButton.PulseButton
Private S_SCI_T22Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_SCI_T22", 1, 1) 
Private S_SCI_T22 As EULYNX_Profile.Controls.PulseButton.PulseButton
Private S_SCI_EfeS_GenAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_SCI_EfeS_Gen", 1, 1) 
Private S_SCI_EfeS_Gen As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private S_IO_T4Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_IO_T4", 1, 1) 
''' <summary>
''' The S_IO_T1, T2 and T4 indicators are paired with the S_IO_DT*_1 and _2 OutputTextBox roles
''' below, declared in a different order than the indicators.
''' </summary>
Private S_IO_T4 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
Private S_IO_T1Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_IO_T1", 1, 1) 
Private S_IO_T1 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
Private S_IO_T2Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_IO_T2", 1, 1) 
Private S_IO_T2 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
Private S_IO_DT4_2Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_IO_DT4_2", 1, 1) 
Private S_IO_DT4_2 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private S_IO_DT2_1Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_IO_DT2_1", 1, 1) 
Private S_IO_DT2_1 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private S_IO_DT1_1Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_IO_DT1_1", 1, 1) 
Private S_IO_DT1_1 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private S_IO_DT1_2Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_IO_DT1_2", 1, 1) 
Private S_IO_DT1_2 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private S_IO_DT4_1Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_IO_DT4_1", 1, 1) 
Private S_IO_DT4_1 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private S_IO_DT2_2Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_IO_DT2_2", 1, 1) 
Private S_IO_DT2_2 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private Out_BL1_1_DT300_1Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL1_1_DT300_1", 1, 1) 
Private Out_BL1_1_DT300_1 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private Out_BL1_1_DT300_2Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL1_1_DT300_2", 1, 1) 
Private Out_BL1_1_DT300_2 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private S_SCI_DT7Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_SCI_DT7", 1, 1) 
Private S_SCI_DT7 As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private S_SCI_T7Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_SCI_T7", 1, 1) 
Private S_SCI_T7 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
Private Out_BL1_1_T300Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Out_BL1_1_T300", 1, 1) 
Private Out_BL1_1_T300 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
Private S_SCI_T8Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_SCI_T8", 1, 1) 
Private S_SCI_T8 As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
Private Checksum_UsedAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Checksum_Used", 1, 1) 
''' <summary>
''' Last of the EULYNX_Profile control roles before the component roles start.
''' </summary>
Private Checksum_Used As EULYNX_Profile.Controls.BoolSlider.BoolSlider
Private Block5Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Block5", 1, 1)
''' <summary>
''' From here on the role types are components from NEW_LS_Components instead of form controls.
''' Block5 and Block61 share the type F_Control_Output_Channel_State but are separate roles, each
''' with its own accessor and role string.
''' </summary>
Private Block5 As NEW_LS_Components.F_Control_Output_Channel_State

Private Block7Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Block7", 1, 1)
''' <summary>
''' Block7 and Block8 both use F_Detect_Input_Channel_State, again as two independent roles.
''' </summary>
Private Block7 As NEW_LS_Components.F_Detect_Input_Channel_State
Private Block10Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Block10", 1, 1)
''' <summary>
''' Block10 to Block13 each have a different component type. The constructor registers them under
''' the same strings used here.
''' </summary>
Private Block10 As NEW_LS_Components.S_SCI_IO_Receive

Private Block11Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Block11", 1, 1)
Private Block11 As NEW_LS_Components.S_SCI_IO_Command

Private Block12Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Block12", 1, 1)
Private Block12 As NEW_LS_Components.F_SCI_IO_Receive

Private Block13Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Block13", 1, 1)
Private Block13 As NEW_LS_Components.F_SCI_IO_Report

Private Block0Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Block0", 1, 1)
''' <summary>
''' Block0 is the only role of type F_Control_Safe_State_Of_All_Physical_Output_Channel.
''' </summary>
Private Block0 As NEW_LS_Components.F_Control_Safe_State_Of_All_Physical_Output_Channel

Private Block61Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Block61", 1, 1)
Private Block61 As NEW_LS_Components.F_Control_Output_Channel_State
Private Block8Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Block8", 1, 1)
Private Block8 As NEW_LS_Components.F_Detect_Input_Channel_State

Private Block72Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Block72", 1, 1)
''' <summary>
''' Block72 and Block71 share F_Monitor_Output_Channel_Disturbance_State and are declared in reverse
''' name order, which does not matter for lookup by string.
''' </summary>
Private Block72 As NEW_LS_Components.F_Monitor_Output_Channel_Disturbance_State

Private Block71Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "Block71", 1, 1)
Private Block71 As NEW_LS_Components.F_Monitor_Output_Channel_Disturbance_State

Private SMI_IOAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "SMI_IO", 1, 1)
''' <summary>
''' SMI_IO is typed Hilfsblock from NEW_LS_Components.
''' </summary>
Private SMI_IO As NEW_LS_Components.Hilfsblock


Private IO_SCI_GEN_FSAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "IO_SCI_GEN_FS", 1, 1)
''' <summary>
''' IO_SCI_GEN_FS, IO_SCI_GEN_SP and IO_EST each have their own component type: F_SCI_EfeS_Sec,
''' S_SCI_EfeS_Prim and F_EST_EfeS.
''' </summary>
Private IO_SCI_GEN_FS As NEW_LS_Components.F_SCI_EfeS_Sec
Private IO_SCI_GEN_SPAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "IO_SCI_GEN_SP", 1, 1)
Private IO_SCI_GEN_SP As NEW_LS_Components.S_SCI_EfeS_Prim
Private IO_ESTAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "IO_EST", 1, 1)
Private IO_EST As NEW_LS_Components.F_EST_EfeS
Private EST_D21_tmaxAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "EST_D21_tmax", 1, 1) 
''' <summary>
''' After the component roles, the list goes back to form controls: an integer input for
''' EST_D21_tmax and an output text box for EST_D52_SubSTD.
''' </summary>
Private EST_D21_tmax As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
Private EST_D52_SubSTDAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "EST_D52_SubSTD", 1, 1) 
Private EST_D52_SubSTD As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private S_SCI_D39_NewAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_SCI_D39_New", 1, 1) 
''' <summary>
''' The *_New roles mix types: D39 is a BoolSlider, T44, T45, T47, T48 and T49 are PulseButtons, T46
''' is a PulseIndicator, and D60 is an OutputTextBox.
''' </summary>
Private S_SCI_D39_New As EULYNX_Profile.Controls.BoolSlider.BoolSlider
Private S_SCI_T45_NewAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_SCI_T45_New", 1, 1) 
Private S_SCI_T45_New As EULYNX_Profile.Controls.PulseButton.PulseButton
Private S_SCI_T47_NewAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_SCI_T47_New", 1, 1) 
Private S_SCI_T47_New As EULYNX_Profile.Controls.PulseButton.PulseButton
Private S_SCI_T48_NewAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_SCI_T48_New", 1, 1) 
Private S_SCI_T48_New As EULYNX_Profile.Controls.PulseButton.PulseButton
Private S_SCI_T49_NewAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_SCI_T49_New", 1, 1) 
Private S_SCI_T49_New As EULYNX_Profile.Controls.PulseButton.PulseButton
Private S_SCI_T46_NewAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_SCI_T46_New", 1, 1) 
Private S_SCI_T46_New As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
Private S_SCI_D60_NewAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_SCI_D60_New", 1, 1) 
Private S_SCI_D60_New As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
Private S_SCI_T44_NewAccessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "S_SCI_T44_New", 1, 1) 
Private S_SCI_T44_New As EULYNX_Profile.Controls.PulseButton.PulseButton
    ''' <summary>
    ''' The field name ends in an underscore, so the accessor field is In_BL1_D24_Accessor, and the
    ''' role string "In_BL1_D24_" keeps that trailing underscore. This matches the name the
    ''' constructor registers.
    ''' </summary>
    Private In_BL1_D24_Accessor As SySimFWK.TSimRoleAccessorOne = New SySimFWK.TSimRoleAccessorOne(Me, "In_BL1_D24_", 1, 1) 
    Private In_BL1_D24_ As EULYNX_Profile.Controls.BoolSlider.BoolSlider
End Class

End Namespace
