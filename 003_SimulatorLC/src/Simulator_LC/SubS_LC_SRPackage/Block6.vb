' Connects the time-monitoring state machine inherited from F_Monitor_Time_Values to the
' simulator. The core class creates the device's typed input and output ports in its constructor,
' and in Bind it links its three outputs to the cores named SubS_LC_SR.Block2 and
' SubS_LC_SR.Block3. Block6 creates that core on its first GetSimCore call and registers it under
' the name SubS_LC_SR.Block6. It then copies the core into base SimCore properties and reads the
' ports back by the same names into its inherited fields. From then on the core's events drive the
' state machine through initialize, queued steps and terminate.
Imports System.ComponentModel
Imports SySimFWK
Imports SySimSupport
Imports VBSimLibs
Imports SMSupport
Imports VBExpressionParser
Imports Simulation_Package
Imports EULYNX_Profile.Data_Types

Namespace Simulator_LC.SubS_LC_SRPackage
''' <summary>
''' Device core that owns Block6's ports; each port created here gets the Block6 passed to the
''' constructor as its owner.
''' </summary>
Public Class Block6_F_Monitor_Time_Values_In_SubS_LC_SR
	Inherits OSimDeviceCore
	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim Dv As OSimDeviceCore = Nothing
		' UnBind runs ahead of every BindPort call, so a repeated Bind does not rely on links made
		' by an earlier pass.
		UnBind
		' Every core registered as SubS_LC_SR.Block2 gets a link, and with none this loop binds
		' nothing. The first port name is the d53out_Time_Expired output this core creates, and
		' the second names the matching input expected on Dv.
		For Each Dv In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block2")
			BindPort(Dv, "d53out_Time_Expired", "d53in_Time_Expired", ErrList)
		Next
		For Each Dv In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block3")
			BindPort(Dv, "d6out_LC_Monitoring_Status", "d6in_LC_Monitoring_Status", ErrList)
		Next
		' Block3 is looked up a second time for the next link; both loops see the same set of
		' cores, so each Block3 core receives both the d6out and the d75out link.
		For Each Dv In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block3")
			BindPort(Dv, "d75out_LC_Failure_Status", "d75in_LC_Failure_Status", ErrList)
		Next
	End Sub
			
	''' <summary>
	''' The base constructor takes the device first and the name second, the reverse of this
	''' constructor's order. D is cast to Block6 for every port, so an F_Monitor_Time_Values that is
	''' not a Block6 throws InvalidCastException at the first port.
	''' </summary>
	Public Sub New(N As String,D As F_Monitor_Time_Values)
		MyBase.New(D,N)
		SetStudioId("cc40b929-c932-4e38-84fd-54f261a7da62")
		' Port is typed Object, so SetStudioId is called late-bound on each port class. Each
		' port's string name must equal the name Block6.GetSimCore later passes to GetInPorts or
		' GetOutPorts.
		Dim Port As Object = New InputPort_d1in_Receive_LC_State("d1in_Receive_LC_State",Me, CType(D,Block6))
		Port.SetStudioId("df07eabb-e042-4b7c-8c79-46bdb9dfbce3")
		Port = New InputPort_d3in_LCPF_Protection_State("d3in_LCPF_Protection_State",Me, CType(D,Block6))
		Port.SetStudioId("5fd2ccca-283d-4f10-9754-f33ecab74d01")
		Port = New InputPort_d51in_EST_EfeS_State("d51in_EST_EfeS_State",Me, CType(D,Block6))
		Port.SetStudioId("717a813c-c7fd-43e0-90b9-cb170d635518")
		Port = New OutputPort_d53out_Time_Expired("d53out_Time_Expired",Me, CType(D,Block6))
		Port.SetStudioId("2daf77cc-5cf3-42af-96aa-dcff8de19219")
		Port = New InputPort_D54in_Con_tmax_Closure_Time("D54in_Con_tmax_Closure_Time",Me, CType(D,Block6))
		Port.SetStudioId("15724f3c-cc67-4411-b54a-c5a8c24733b3")
		Port = New InputPort_D56in_Con_t_PDI_Con_Loss_Deactivation_Delay("D56in_Con_t_PDI_Con_Loss_Deactivation_Delay",Me, CType(D,Block6))
		Port.SetStudioId("34172623-8496-4853-b3a1-6609a5f829d8")
		Port = New InputPort_D63in_Con_Use_Closure_Time("D63in_Con_Use_Closure_Time",Me, CType(D,Block6))
		Port.SetStudioId("ee1485e6-9054-4ee2-aa6e-76095363b28f")
		Port = New InputPort_D64in_Con_Use_PDI_Con_Loss_Deactivation_Delay("D64in_Con_Use_PDI_Con_Loss_Deactivation_Delay",Me, CType(D,Block6))
		Port.SetStudioId("2c307810-dac4-4182-8044-54d668466035")
		Port = New InputPort_D68in_Con_Failure_Status_After_Closure_Time_Overrun("D68in_Con_Failure_Status_After_Closure_Time_Overrun",Me, CType(D,Block6))
		Port.SetStudioId("357c872e-e49e-4642-804e-7316351b9e4d")
		Port = New OutputPort_d6out_LC_Monitoring_Status("d6out_LC_Monitoring_Status",Me, CType(D,Block6))
		Port.SetStudioId("0b5c7f10-1fb9-4560-8d07-0d992f1f8e7f")
		Port = New OutputPort_d75out_LC_Failure_Status("d75out_LC_Failure_Status",Me, CType(D,Block6))
		Port.SetStudioId("d7627dc8-217b-46d0-b945-6e82aaef31ad")
	End Sub
					
	''' <summary>
	''' The generic argument sets each port's value type: the state and status ports carry String,
	''' the two Con time values carry Int32 and the two Con_Use flags carry Boolean.
	''' </summary>
	Public Class InputPort_d1in_Receive_LC_State
		Inherits OInputPort(Of String)
		
		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block6)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class InputPort_d3in_LCPF_Protection_State
		Inherits OInputPort(Of String)
		
		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block6)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class InputPort_d51in_EST_EfeS_State
		Inherits OInputPort(Of String)
		
		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block6)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class OutputPort_d53out_Time_Expired
		Inherits OOutputPort(Of String)
		
		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block6)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class InputPort_D54in_Con_tmax_Closure_Time
		Inherits OInputPort(Of Int32)
		
		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block6)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class InputPort_D56in_Con_t_PDI_Con_Loss_Deactivation_Delay
		Inherits OInputPort(Of Int32)
		
		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block6)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class InputPort_D63in_Con_Use_Closure_Time
		Inherits OInputPort(Of Boolean)
		
		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block6)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class InputPort_D64in_Con_Use_PDI_Con_Loss_Deactivation_Delay
		Inherits OInputPort(Of Boolean)
		
		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block6)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class InputPort_D68in_Con_Failure_Status_After_Closure_Time_Overrun
		Inherits OInputPort(Of String)
		
		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block6)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class OutputPort_d6out_LC_Monitoring_Status
		Inherits OOutputPort(Of String)
		
		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block6)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class OutputPort_d75out_LC_Failure_Status
		Inherits OOutputPort(Of String)
		
		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block6)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class

End Class

'''<summary>
'''  Implementation of Block6  using type F_Monitor_Time_Values
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class Block6
	Inherits F_Monitor_Time_Values
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As TimeSpan

    <Category("SySim")>
    <Description("Control Tooltip")>
    Public Property SySimTooltip As String = "Block6:F_Monitor_Time_Values"


    '''<summary>
    '''  This function allocates the SimCore for this device
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' Other cores' Bind methods search for this name with GetAllSimCoreNamed, the same way
            ' this core's Bind finds SubS_LC_SR.Block2 and SubS_LC_SR.Block3.
            SimCore = New Block6_F_Monitor_Time_Values_In_SubS_LC_SR("SubS_LC_SR.Block6", Me)
            Dim T As Type = Me.GetType()
            Dim BT As Type = T.BaseType
            While BT IsNot Nothing
                ' As in the other blocks, the search starts at the base type and matches SimCore
                ' in any casing. Every match up the chain is set to this one core.
                Dim Pr As Reflection.PropertyInfo = BT.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                If Pr IsNot Nothing Then Pr.SetValue(Me, SimCore, Nothing)
                BT = BT.BaseType
            End While
            ' These fields are filled only once, when the core is first created. The names must
            ' match the ports registered in the Block6_F_Monitor_Time_Values_In_SubS_LC_SR
            ' constructor.
            d1in_Receive_LC_State = SimCore.GetInPorts("d1in_Receive_LC_State")
            d3in_LCPF_Protection_State = SimCore.GetInPorts("d3in_LCPF_Protection_State")
            d51in_EST_EfeS_State = SimCore.GetInPorts("d51in_EST_EfeS_State")
            d53out_Time_Expired = SimCore.GetOutPorts("d53out_Time_Expired")
            D54in_Con_tmax_Closure_Time = SimCore.GetInPorts("D54in_Con_tmax_Closure_Time")
            D56in_Con_t_PDI_Con_Loss_Deactivation_Delay = SimCore.GetInPorts("D56in_Con_t_PDI_Con_Loss_Deactivation_Delay")
            D63in_Con_Use_Closure_Time = SimCore.GetInPorts("D63in_Con_Use_Closure_Time")
            D64in_Con_Use_PDI_Con_Loss_Deactivation_Delay = SimCore.GetInPorts("D64in_Con_Use_PDI_Con_Loss_Deactivation_Delay")
            D68in_Con_Failure_Status_After_Closure_Time_Overrun = SimCore.GetInPorts("D68in_Con_Failure_Status_After_Closure_Time_Overrun")
            d6out_LC_Monitoring_Status = SimCore.GetOutPorts("d6out_LC_Monitoring_Status")
            d75out_LC_Failure_Status = SimCore.GetOutPorts("d75out_LC_Failure_Status")

		End If
        Return SimCore
    End Function

    '''<summary>
    '''  This procedure executes the relaxation phase in addition to the operations specified in the Block6 state diagram
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        ' Each advance builds a new Duration and queues one state-machine step toward time Tm.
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
