' Wraps the receive state machine inherited from S_SCI_LC_Receive as a simulator device.
' GetSimCore creates the device core once, hands it to every SimCore property found up the
' base-type chain, and then fills the inherited port fields by looking each port up by name on the
' core. SimCore is declared WithEvents, so the three handlers below only receive the core's start,
' advance and end events after GetSimCore has assigned it. GetSimCore must therefore run before
' the simulation starts.
Imports System.ComponentModel
Imports SySimFWK
Imports SySimSupport
Imports VBSimLibs
Imports SMSupport
Imports VBExpressionParser
Imports Simulation_Package
Imports EULYNX_Profile.Data_Types

Namespace Simulator_LC.SubS_LC_SRPackage


'''<summary>
'''  Implementation of Block5  using type S_SCI_LC_Receive
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class Block5
	Inherits S_SCI_LC_Receive
    Implements OISimDevice

    ''' <summary>
    ''' Assigning a core to this field attaches OnAdvanceTo, OnSimulationStart and OnSimulationEnd
    ''' to that core's events.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As TimeSpan

    <Category("SySim")>
    <Description("Control Tooltip")>
    Public Property SySimTooltip As String = "Block5:S_SCI_LC_Receive"


    '''<summary>
    '''  This function allocates the SimCore for this device
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' The core is built only on the first call; later calls return the same instance and skip
        ' the reflection and port lookups.
        If SimCore Is Nothing Then
            SimCore = New Block5_S_SCI_LC_Receive_In_SubS_LC_SR("SubS_LC_SR.Block5", Me)
            ' The search starts at the base type, not at Block5 itself. IgnoreCase lets a base
            ' property spelled with any casing of SimCore match, and every match along the chain
            ' is set, so several ancestors can end up holding this one core.
            Dim T As Type = Me.GetType()
            Dim BT As Type = T.BaseType
            While BT IsNot Nothing
                Dim Pr As Reflection.PropertyInfo = BT.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                If Pr IsNot Nothing Then Pr.SetValue(Me, SimCore, Nothing)
                BT = BT.BaseType
            End While
            ' Each lookup is by name, so every string here must equal a port name registered on
            ' the core.
            d18out_Msg_Detection_Element_Status = SimCore.GetOutPorts("d18out_Msg_Detection_Element_Status")
            d50in_PDI_Connection_State = SimCore.GetInPorts("d50in_PDI_Connection_State")
            d5out_Msg_LC_Functional_Status = SimCore.GetOutPorts("d5out_Msg_LC_Functional_Status")
            d61out_Msg_LC_Monitoring_Status_Closure_time = SimCore.GetOutPorts("d61out_Msg_LC_Monitoring_Status_Closure_time")
            d62out_Msg_LC_Monitoring_Status_Changed_Monitoring_Parameter = SimCore.GetOutPorts("d62out_Msg_LC_Monitoring_Status_Changed_Monitoring_Parameter")
            d71out_Msg_LC_Failure_Status_Non_Critical = SimCore.GetOutPorts("d71out_Msg_LC_Failure_Status_Non_Critical")
            d72out_Msg_LC_Failure_Status_Critical = SimCore.GetOutPorts("d72out_Msg_LC_Failure_Status_Critical")
            d8out_Msg_Local_Request = SimCore.GetOutPorts("d8out_Msg_Local_Request")
            d91out_Msg_Obstacle_Detection_Status = SimCore.GetOutPorts("d91out_Msg_Obstacle_Detection_Status")
            d9out_Msg_Local_Operation_Handover = SimCore.GetOutPorts("d9out_Msg_Local_Operation_Handover")
            P2in = SimCore.GetInPorts("P2in")
            ' These calls register the identifier strings of the input signals P2in accepts. The
            ' list is set once, when the core is first created.
            P2in.AddAllowedInputSignal("aa8ba199-589b-4c57-a30e-23f84fd3f859")
            P2in.AddAllowedInputSignal("5440725f-5f89-463d-88c2-cff91d260e45")
            P2in.AddAllowedInputSignal("ab8c67b9-e9c9-4549-9ac7-0627bddca4af")
            P2in.AddAllowedInputSignal("1d451154-23ca-4ba2-a275-dd977451df8f")
            P2in.AddAllowedInputSignal("0594e445-4f73-4600-b6fa-6ea8eb085fe1")
            P2in.AddAllowedInputSignal("daeb7b23-f630-4410-94e2-51148cbe0e46")
            P2in.AddAllowedInputSignal("734db8d7-5cda-478b-8ce9-8b51929db8a0")
            t18out_Msg_Detection_Element_Status = SimCore.GetOutPorts("t18out_Msg_Detection_Element_Status")
            t5out_Msg_LC_Functional_Status = SimCore.GetOutPorts("t5out_Msg_LC_Functional_Status")
            t6out_Msg_LC_Monitoring_Status = SimCore.GetOutPorts("t6out_Msg_LC_Monitoring_Status")
            t7out_Msg_LC_Failure_Status = SimCore.GetOutPorts("t7out_Msg_LC_Failure_Status")
            t8out_Msg_Local_Request = SimCore.GetOutPorts("t8out_Msg_Local_Request")
            t91out_Msg_Obstacle_Detection_Status = SimCore.GetOutPorts("t91out_Msg_Obstacle_Detection_Status")
            t9out_Msg_Local_Operation_Handover = SimCore.GetOutPorts("t9out_Msg_Local_Operation_Handover")

		End If
        Return SimCore
    End Function

    '''<summary>
    '''  This procedure executes the relaxation phase in addition to the operations specified in the Block5 state diagram
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        ' A new Duration is made on every advance and passed with the target time Tm to the queued
        ' state-machine step.
        Dim DL as New Duration
        SMQueueStep(Tm,DL)
    End Sub
	
    '''<summary>
    '''  This procedure executes upon start of simulation and it initializes the SM stack
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub
	
    '''<summary>
    '''  This procedure executes at end of simulation
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class

End Namespace
