' Wraps the detection-element observer state machine inherited from F_Observe_Detection_Element as
' a simulator device. Its core class creates two inputs and one output, and Bind links that
' d7out_Detection_Element_Status output to every core named SubS_LC_SR.Block3. Block7.GetSimCore
' creates the core once under the name SubS_LC_SR.Block7, pushes it into base SimCore properties
' and fetches the three ports into inherited fields. After that, the core's start, advance and end
' events drive the state machine.
Imports System.ComponentModel
Imports SySimFWK
Imports SySimSupport
Imports VBSimLibs
Imports SMSupport
Imports VBExpressionParser
Imports Simulation_Package
Imports EULYNX_Profile.Data_Types

Namespace Simulator_LC.SubS_LC_SRPackage
Public Class Block7_F_Observe_Detection_Element_In_SubS_LC_SR
	Inherits OSimDeviceCore
	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim Dv As OSimDeviceCore = Nothing
		UnBind
		' If no core is named SubS_LC_SR.Block3, the loop runs zero times and the output stays
		' unbound; if several are, each one gets the link.
		For Each Dv In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block3")
			BindPort(Dv, "d7out_Detection_Element_Status", "d7in_Detection_Element_Status", ErrList)
		Next
	End Sub
			
	Public Sub New(N As String,D As F_Observe_Detection_Element)
		MyBase.New(D,N)
		SetStudioId("54b6bf9a-82c8-46a4-824b-d7962f036033")
		' D is cast to Block7 for each port, so a device that is not a Block7 throws
		' InvalidCastException at the first cast.
		Dim Port As Object = New InputPort_D108in_Detection_Element_Status("D108in_Detection_Element_Status",Me, CType(D,Block7))
		Port.SetStudioId("e2b1b0bf-eda3-40e1-b12d-84b1b4a130b4")
		Port = New InputPort_D118in_Con_Use_Detection_Element("D118in_Con_Use_Detection_Element",Me, CType(D,Block7))
		Port.SetStudioId("e09fecae-1cc6-4efc-be00-9c39ed577b97")
		Port = New OutputPort_d7out_Detection_Element_Status("d7out_Detection_Element_Status",Me, CType(D,Block7))
		Port.SetStudioId("c38b40ea-ef6e-425d-af09-aba6b1c26cd7")
	End Sub
					
	''' <summary>
	''' D108in carries a String status and D118in a Boolean flag, while the d7out output sends a
	''' String.
	''' </summary>
	Public Class InputPort_D108in_Detection_Element_Status
		Inherits OInputPort(Of String)
		
		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block7)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class InputPort_D118in_Con_Use_Detection_Element
		Inherits OInputPort(Of Boolean)
		
		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block7)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class
	Public Class OutputPort_d7out_Detection_Element_Status
		Inherits OOutputPort(Of String)
		
		Public Sub New(N As String,Core As OSimDeviceCore,PortOwner As Block7)
			MyBase.New(N,Core,PortOwner)
		End Sub
	End Class

End Class

'''<summary>
'''  Implementation of Block7  using type F_Observe_Detection_Element
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class Block7
	Inherits F_Observe_Detection_Element
    Implements OISimDevice

    ''' <summary>
    ''' Assigning a core here attaches the event handlers below; until GetSimCore runs, none of them
    ''' fire.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As TimeSpan

    <Category("SySim")>
    <Description("Control Tooltip")>
    Public Property SySimTooltip As String = "Block7:F_Observe_Detection_Element"


    '''<summary>
    '''  This function allocates the SimCore for this device
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Block7_F_Observe_Detection_Element_In_SubS_LC_SR("SubS_LC_SR.Block7", Me)
            Dim T As Type = Me.GetType()
            Dim BT As Type = T.BaseType
            While BT IsNot Nothing
                ' Every base type with a SimCore property, matched without regard to case, is set
                ' to the new core.
                Dim Pr As Reflection.PropertyInfo = BT.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                If Pr IsNot Nothing Then Pr.SetValue(Me, SimCore, Nothing)
                BT = BT.BaseType
            End While
            ' The names must match those given to the ports in the core constructor, since lookup
            ' is by name.
            D108in_Detection_Element_Status = SimCore.GetInPorts("D108in_Detection_Element_Status")
            D118in_Con_Use_Detection_Element = SimCore.GetInPorts("D118in_Con_Use_Detection_Element")
            d7out_Detection_Element_Status = SimCore.GetOutPorts("d7out_Detection_Element_Status")

		End If
        Return SimCore
    End Function

    '''<summary>
    '''  This procedure executes the relaxation phase in addition to the operations specified in the Block7 state diagram
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        ' A fresh Duration is created on each advance and passed with Tm to the queued step.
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
