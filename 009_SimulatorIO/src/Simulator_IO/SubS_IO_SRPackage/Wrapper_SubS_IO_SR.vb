' Turns two instances of the output-channel-state component, Block5 and Block61, into simulation
' devices. GetSimCore creates the matching core on first call and writes it into any SimCore
' property on the base classes. It also points the component's port members at the core's ports,
' found by name. Once SimCore is set, the core's start, advance and end events drive the
' component's initialize, step and terminate calls.
Imports System.ComponentModel
Imports SySimFWK

Namespace Simulator_IO.SubS_IO_SRPackage

''' <summary>
''' ToolboxItem(True) lets the component appear in a designer toolbox.
''' </summary>
<ToolboxItem(True)> Public Class Block5
    Inherits NEW_LS_Components.F_Control_Output_Channel_State
    Implements OISimDevice

    Public Sub New()
        MyBase.New
    End Sub

Dim LastScanTime As System.TimeSpan
<Category("SySim"), Description("Control Tooltip")>
 Public Property SySimTooltip As String = "Block5:F_Control_Output_Channel_State"
''' <summary>
''' WithEvents ties the Handles clauses below to this member, so the three event handlers start
''' receiving events only after GetSimCore assigns it.
''' </summary>
Protected WithEvents SimCore As OSimDeviceCore
''' <summary>
''' Builds the core once and returns the same instance on later calls.
''' </summary>
Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
If SimCore Is Nothing Then 
' The core is named SubS_IO_SR.Block5 and gets Me as its component, which meets the core's need
' for a Block5 owner.
SimCore=New Block5_F_Control_Output_Channel_State_In_SubS_IO_SR("SubS_IO_SR.Block5",Me)
Dim PropInfo As System.Reflection.PropertyInfo
' The search starts at the base type, so this class's own SimCore is skipped; every ancestor that
' declares a SimCore property gets the same core.
Dim oT As type = Me.GetType.BaseType
Do While oT IsNot Nothing
' IgnoreCase and the NonPublic flag let a protected or differently cased SimCore property on an
' ancestor match too.
PropInfo=oT.GetProperty("SimCore",System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
If PropInfo IsNot Nothing Then PropInfo.SetValue(Me, SimCore, Nothing)
oT=oT.BaseType
Loop
' Each port member is set to the core's port of the same name; a misspelled string here would not
' match any port the core constructor created.
d13in_Switch_Off_Each_Physical_Ouput_Channel=SimCore.GetInPorts("d13in_Switch_Off_Each_Physical_Ouput_Channel")
D18in_Con_t_Flash_Duty_Cycle=SimCore.GetInPorts("D18in_Con_t_Flash_Duty_Cycle")
D19in_Con_t_Flash_Period=SimCore.GetInPorts("D19in_Con_t_Flash_Period")
D1out_State_ROC=SimCore.GetOutPorts("D1out_State_ROC")
D2out_State_VOC=SimCore.GetOutPorts("D2out_State_VOC")
d3in_Required_Channel_State=SimCore.GetInPorts("d3in_Required_Channel_State")
D4in_Con_Channel_Type=SimCore.GetInPorts("D4in_Con_Channel_Type")
D5in_Con_t_Activation_Delay_ON=SimCore.GetInPorts("D5in_Con_t_Activation_Delay_ON")
D6in_Con_t_Activation_Delay_OFF=SimCore.GetInPorts("D6in_Con_t_Activation_Delay_OFF")
d9in_Monitored_Disturbance_State=SimCore.GetInPorts("d9in_Monitored_Disturbance_State")
End If
Return SimCore
End Function

''' <summary>
''' Each advance creates a fresh Duration and queues a step up to the requested time Tm.
''' </summary>
Public Sub OnAdvanceTo(Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
Dim LDuration As New SMSupport.Duration
Me.SMQueueStep(Tm, LDuration)
End Sub
Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
' Initialization at simulation start is called with False.
Me.SMGInitialize(false)
End Sub
Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
Me.SMGTerminate()
End Sub

End Class


''' <summary>
''' Same pattern as Block5, with its own core type, core name and tooltip.
''' </summary>
<ToolboxItem(True)> Public Class Block61
    Inherits NEW_LS_Components.F_Control_Output_Channel_State
    Implements OISimDevice

    Public Sub New()
        MyBase.New
    End Sub

Dim LastScanTime As System.TimeSpan
<Category("SySim"), Description("Control Tooltip")>
 Public Property SySimTooltip As String = "Block61:F_Control_Output_Channel_State"
Protected WithEvents SimCore As OSimDeviceCore
Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
If SimCore Is Nothing Then 
' The core name SubS_IO_SR.Block61 differs from the BL6 names that this core's Bind looks up.
SimCore=New Block61_F_Control_Output_Channel_State_In_SubS_IO_SR("SubS_IO_SR.Block61",Me)
Dim PropInfo As System.Reflection.PropertyInfo
Dim oT As type = Me.GetType.BaseType
Do While oT IsNot Nothing
PropInfo=oT.GetProperty("SimCore",System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
If PropInfo IsNot Nothing Then PropInfo.SetValue(Me, SimCore, Nothing)
oT=oT.BaseType
Loop
d13in_Switch_Off_Each_Physical_Ouput_Channel=SimCore.GetInPorts("d13in_Switch_Off_Each_Physical_Ouput_Channel")
D18in_Con_t_Flash_Duty_Cycle=SimCore.GetInPorts("D18in_Con_t_Flash_Duty_Cycle")
D19in_Con_t_Flash_Period=SimCore.GetInPorts("D19in_Con_t_Flash_Period")
D1out_State_ROC=SimCore.GetOutPorts("D1out_State_ROC")
D2out_State_VOC=SimCore.GetOutPorts("D2out_State_VOC")
d3in_Required_Channel_State=SimCore.GetInPorts("d3in_Required_Channel_State")
D4in_Con_Channel_Type=SimCore.GetInPorts("D4in_Con_Channel_Type")
D5in_Con_t_Activation_Delay_ON=SimCore.GetInPorts("D5in_Con_t_Activation_Delay_ON")
D6in_Con_t_Activation_Delay_OFF=SimCore.GetInPorts("D6in_Con_t_Activation_Delay_OFF")
d9in_Monitored_Disturbance_State=SimCore.GetInPorts("d9in_Monitored_Disturbance_State")
End If
Return SimCore
End Function

''' <summary>
''' Advancing, starting and ending behave exactly as in Block5.
''' </summary>
Public Sub OnAdvanceTo(Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
Dim LDuration As New SMSupport.Duration
Me.SMQueueStep(Tm, LDuration)
End Sub
Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
Me.SMGInitialize(false)
End Sub
Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
Me.SMGTerminate()
End Sub

End Class

End Namespace
