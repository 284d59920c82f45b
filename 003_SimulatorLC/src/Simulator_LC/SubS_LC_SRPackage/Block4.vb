' Wires two simulated blocks of the SubS_LC_SR subsystem into the SySim simulation framework.
' Block4 creates its device core the first time GetSimCore is called, pushes that core into every
' SimCore property up its base-class chain, and caches the core's named ports in fields. After
' that, the core's events drive Block4's state machine: initialize at start, step on each time
' advance, terminate at end. Block5_S_SCI_LC_Receive_In_SubS_LC_SR is a core that creates its own
' typed ports in its constructor, and in Bind connects them to the output ports of other cores,
' looked up by name.
Imports System.ComponentModel
Imports System.Reflection
Imports SMSupport
Imports SySimFWK
Imports Simulation_Package
Imports Simulation_Package.SubS_LC_SRPackage
Imports EULYNX_Profile.Data_Types

Namespace Simulator_LC.SubS_LC_SRPackage
''' <summary>
''' Simulation device for Block4. Its command logic comes from S_SCI_LC_Command, and its connection
''' to the framework comes from the core that GetSimCore returns.
''' </summary>
<ToolboxItem(True)> _
Public Class Block4
    Inherits S_SCI_LC_Command
    Implements OISimDevice

    ''' <summary>
    ''' WithEvents lets the Handles clauses below subscribe to this core's events. It stays Nothing
    ''' until GetSimCore first runs, so no handler can fire before then.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

	''' <summary>
	''' Overloads hides any base member of the same name, so designers reading this property get
	''' this default text.
	''' </summary>
	<Category("SySim")> _
	<Description("Control Tooltip")> _
	Public Overloads Property SySimTooltip As String = "Block4:S_SCI_LC_Command"

	''' <summary>
	''' Lazily creates the core, shares it with the base classes, and caches its ports. Later calls
	''' skip the whole If block and return the same core, so all the set-up below happens once per
	''' instance.
	''' </summary>
	Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
		If SimCore Is Nothing Then
			' The name "SubS_LC_SR.Block4" is the string other cores can use to find this one by
			' name when they bind.
			SimCore = New Block4_S_SCI_LC_Command_In_SubS_LC_SR("SubS_LC_SR.Block4", Me)
			Dim PropName As String = "SimCore"
			Dim Tpe As Type = Me.GetType
			Dim BaseT As Type = Tpe.BaseType
			' Walks every ancestor type, not just the direct base, because each level may declare
			' its own SimCore property. The search ignores case and includes non-public members,
			' so every match found is assigned the same core.
			Do Until BaseT Is Nothing
				Dim Pinf As PropertyInfo = BaseT.GetProperty(PropName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
				If Not (Pinf Is Nothing) Then Pinf.SetValue(Me, SimCore)
				BaseT = BaseT.BaseType
			Loop


			' Each field is filled by looking up a port by its exact name string. These names must
			' match the names the core gives its ports, and they must be fetched after the core
			' exists.
			d1in_Cd_Activation = SimCore.GetInPorts("d1in_Cd_Activation")
			d3in_Cd_Local_Operation_Handover = SimCore.GetInPorts("d3in_Cd_Local_Operation_Handover")
			d4in_Cd_Isolate_LC = SimCore.GetInPorts("d4in_Cd_Isolate_LC")
			d50in_PDI_Connection_State = SimCore.GetInPorts("d50in_PDI_Connection_State")
			D65in_Con_Use_Pre_Activation = SimCore.GetInPorts("D65in_Con_Use_Pre_Activation")
			D67in_Con_Use_Isolation = SimCore.GetInPorts("D67in_Con_Use_Isolation")
			' P1out is the only output port fetched here; every other field is an input port.
			P1out = SimCore.GetOutPorts("P1out")
			t1in_Cd_Activation = SimCore.GetInPorts("t1in_Cd_Activation")
			t2in_Cd_Deactivation = SimCore.GetInPorts("t2in_Cd_Deactivation")
			t3in_Cd_Local_Operation_Handover = SimCore.GetInPorts("t3in_Cd_Local_Operation_Handover")
			t4in_Cd_Isolate_LC = SimCore.GetInPorts("t4in_Cd_Isolate_LC")
		End If
		' Repeat calls return the cached core without building it again.
		Return SimCore
	End Function

''' <summary>
''' Called on each time advance of the core and hands the target time Tm to SMQueueStep. D is a
''' fresh local on every call, so no value carries over between steps.
''' </summary>
Public Overloads Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
	Dim D As Duration
	SMQueueStep(Tm, D)
End Sub

Private LastScanTime As TimeSpan
''' <summary>
''' Resets the state machine when the simulation begins, which pairs with SMGTerminate at simulation
''' end.
''' </summary>
Public Overloads Sub OnSimulationStart() Handles SimCore.OnSimulationStart
	SMGInitialize(False)
End Sub

''' <summary>
''' Closes down the state machine when the core signals the end of the simulation.
''' </summary>
Public Overloads Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
	SMGTerminate()
End Sub

End Class

''' <summary>
''' Core for the Block5 receiver. Its constructor creates all of its ports, and Bind links them to
''' the outputs of other named cores.
''' </summary>
Public Class Block5_S_SCI_LC_Receive_In_SubS_LC_SR
		Inherits OSimDeviceCore

	''' <summary>
	''' Links this core's inputs to the producer cores the simulation master knows about. Problems
	''' are collected in ErrList rather than stopping the loop.
	''' </summary>
	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim Op As OSimDeviceCore = Nothing
		' Clears any earlier bindings before new ones are made, so each run of Bind starts from
		' the state UnBind leaves.
		UnBind()

		' GetAllSimCoreNamed may yield several cores or none. With none, that loop does nothing,
		' and this block stays unconnected on that signal.
		For Each Op In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_S_SCI_LC_DT8")
				BindPort(Op, "d18out_Msg_Detection_Element_Status", "inp", ErrList)
		Next
		For Each Op In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_S_SCI_LC_DT5")
				BindPort(Op, "d5out_Msg_LC_Functional_Status", "inp", ErrList)
		Next
		For Each Op In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_S_SCI_LC_DT61")
				BindPort(Op, "d61out_Msg_LC_Monitoring_Status_Closure_time", "inp", ErrList)
		Next
		For Each Op In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_S_SCI_LC_DT62")
				BindPort(Op, "d62out_Msg_LC_Monitoring_Status_Changed_Monitoring_Parameter", "inp", ErrList)
		Next
		For Each Op In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_S_SCI_LC_DT71")
				BindPort(Op, "d71out_Msg_LC_Failure_Status_Non_Critical", "inp", ErrList)
		Next
		For Each Op In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_S_SCI_LC_DT72")
				BindPort(Op, "d72out_Msg_LC_Failure_Status_Critical", "inp", ErrList)
		Next
		' Core names and port names are paired as written; for example, the core named DT11
		' supplies d8out_Msg_Local_Request, and Out_d91 does not follow the DT pattern. Keep each
		' pair exact when editing.
		For Each Op In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_S_SCI_LC_DT11")
				BindPort(Op, "d8out_Msg_Local_Request", "inp", ErrList)
		Next
		For Each Op In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_d91")
				BindPort(Op, "d91out_Msg_Obstacle_Detection_Status", "inp", ErrList)
		Next
		For Each Op In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_S_SCI_LC_DT10")
				BindPort(Op, "d9out_Msg_Local_Operation_Handover", "inp", ErrList)
		Next
		' The t-prefixed outputs come from the T-named cores and are bound the same way as the
		' d-prefixed ones above.
		For Each Op In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_S_SCI_LC_T8")
				BindPort(Op, "t18out_Msg_Detection_Element_Status", "inp", ErrList)
		Next
		For Each Op In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_S_SCI_LC_T5")
				BindPort(Op, "t5out_Msg_LC_Functional_Status", "inp", ErrList)
		Next
		For Each Op In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_S_SCI_LC_T6")
				BindPort(Op, "t6out_Msg_LC_Monitoring_Status", "inp", ErrList)
		Next
		For Each Op In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_S_SCI_LC_T7")
				BindPort(Op, "t7out_Msg_LC_Failure_Status", "inp", ErrList)
		Next
		For Each Op In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_S_SCI_LC_T11")
				BindPort(Op, "t8out_Msg_Local_Request", "inp", ErrList)
		Next
		For Each Op In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_S_SCI_LC_T9")
				BindPort(Op, "t91out_Msg_Obstacle_Detection_Status", "inp", ErrList)
		Next
		For Each Op In GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_S_SCI_LC_T10")
				BindPort(Op, "t9out_Msg_Local_Operation_Handover", "inp", ErrList)
		Next
	End Sub

		''' <summary>
		''' Builds the core for owner D under name N. The base constructor takes the owner first and
		''' the name second, the reverse of the call Block4 makes for its core.
		''' </summary>
		Public Sub New(N As String, D As S_SCI_LC_Receive)
				MyBase.New(D, N)
				' Dummy is typed Object, so the SetStudioId calls on it are resolved at run time.
				' It holds each new port only long enough to tag it with its studio id.
				Dim Dummy As Object
            SetStudioId("a2e09e95-5fe1-4560-b0de-2446a3722c3e")
            ' Each port is constructed with this core and the owner D. Its name string is what
            ' Bind and GetInPorts/GetOutPorts look it up by.
            Dummy = New OutputPort_d18out_Msg_Detection_Element_Status("d18out_Msg_Detection_Element_Status", Me, D)
            Dummy.SetStudioId("f2fdb16c-e757-45dd-ae9e-303daf077686")
            Dummy = New InputPort_d50in_PDI_Connection_State("d50in_PDI_Connection_State", Me, D)
            Dummy.SetStudioId("311fdc4c-cbf5-4707-b7e9-a2fb16e181b6")
            Dummy = New OutputPort_d5out_Msg_LC_Functional_Status("d5out_Msg_LC_Functional_Status", Me, D)
            Dummy.SetStudioId("00afa014-3758-422b-b9dc-ca68a1af7c85")
            Dummy = New OutputPort_d61out_Msg_LC_Monitoring_Status_Closure_time("d61out_Msg_LC_Monitoring_Status_Closure_time", Me, D)
            Dummy.SetStudioId("d1f440fd-00b1-4e23-8bb7-2c2c4a7257ee")
            Dummy = New OutputPort_d62out_Msg_LC_Monitoring_Status_Changed_Monitoring_Parameter("d62out_Msg_LC_Monitoring_Status_Changed_Monitoring_Parameter", Me, D)
            Dummy.SetStudioId("3ac40733-49e9-4944-9353-dd158bdbae78")
            Dummy = New OutputPort_d71out_Msg_LC_Failure_Status_Non_Critical("d71out_Msg_LC_Failure_Status_Non_Critical", Me, D)
            Dummy.SetStudioId("880b2216-e780-46ca-bc53-997ee4797516")
            Dummy = New OutputPort_d72out_Msg_LC_Failure_Status_Critical("d72out_Msg_LC_Failure_Status_Critical", Me, D)
            Dummy.SetStudioId("6f06db2f-13ee-4359-8b17-d6f45b4c13d6")
            Dummy = New OutputPort_d8out_Msg_Local_Request("d8out_Msg_Local_Request", Me, D)
            Dummy.SetStudioId("ddadf192-7336-4b88-97ff-9701704803ee")
            Dummy = New OutputPort_d91out_Msg_Obstacle_Detection_Status("d91out_Msg_Obstacle_Detection_Status", Me, D)
            Dummy.SetStudioId("62cb5ce5-af9d-44dc-89ee-76fd7679c1d1")
            Dummy = New OutputPort_d9out_Msg_Local_Operation_Handover("d9out_Msg_Local_Operation_Handover", Me, D)
            Dummy.SetStudioId("4e033002-a7ad-4637-98bd-ee6efc7118e3")
            ' P2in is the only port carrying an SCI_LC_Report; the other d-prefixed ports carry
            ' strings.
            Dummy = New InputPort_P2in("P2in", Me, D)
            Dummy.SetStudioId("3d2e9b5f-7d27-43e6-80c5-223c3dc70f17")
            Dummy = New OutputPort_t18out_Msg_Detection_Element_Status("t18out_Msg_Detection_Element_Status", Me, D)
            Dummy.SetStudioId("a1d98bb7-ded3-4ff6-aaac-418ad771d73c")
            Dummy = New OutputPort_t5out_Msg_LC_Functional_Status("t5out_Msg_LC_Functional_Status", Me, D)
            Dummy.SetStudioId("61b6ade9-5787-4c24-922c-4a792b3a5caf")
            Dummy = New OutputPort_t6out_Msg_LC_Monitoring_Status("t6out_Msg_LC_Monitoring_Status", Me, D)
            Dummy.SetStudioId("ca0d5b79-2a58-4108-9208-15765398ae7b")
            Dummy = New OutputPort_t7out_Msg_LC_Failure_Status("t7out_Msg_LC_Failure_Status", Me, D)
            Dummy.SetStudioId("ce11e3cc-2b55-4e9e-9f5c-112fb2eb0862")
            Dummy = New OutputPort_t8out_Msg_Local_Request("t8out_Msg_Local_Request", Me, D)
            Dummy.SetStudioId("8fbc9704-2554-446d-85be-ed4a76579968")
            Dummy = New OutputPort_t91out_Msg_Obstacle_Detection_Status("t91out_Msg_Obstacle_Detection_Status", Me, D)
            Dummy.SetStudioId("75d70083-2619-46fd-83b3-1e29832564a5")
            Dummy = New OutputPort_t9out_Msg_Local_Operation_Handover("t9out_Msg_Local_Operation_Handover", Me, D)
            Dummy.SetStudioId("65f520d4-5e64-4931-9c20-2afbb697e71c")
		End Sub

	''' <summary>
	''' Each nested class is a thin typed wrapper over the framework port. The type argument alone
	''' decides what value the port carries, and the constructor only forwards its arguments.
	''' </summary>
	Public Class OutputPort_d18out_Msg_Detection_Element_Status
		Inherits OOutputPort(Of String)

		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	''' <summary>
	''' String input port, matched by name against d50in_PDI_Connection_State.
	''' </summary>
	Public Class InputPort_d50in_PDI_Connection_State
		Inherits OInputPort(Of String)

		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Public Class OutputPort_d5out_Msg_LC_Functional_Status
		Inherits OOutputPort(Of String)

		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Public Class OutputPort_d61out_Msg_LC_Monitoring_Status_Closure_time
		Inherits OOutputPort(Of String)

		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Public Class OutputPort_d62out_Msg_LC_Monitoring_Status_Changed_Monitoring_Parameter
		Inherits OOutputPort(Of String)

		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Public Class OutputPort_d71out_Msg_LC_Failure_Status_Non_Critical
		Inherits OOutputPort(Of String)

		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Public Class OutputPort_d72out_Msg_LC_Failure_Status_Critical
		Inherits OOutputPort(Of String)

		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Public Class OutputPort_d8out_Msg_Local_Request
		Inherits OOutputPort(Of String)

		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Public Class OutputPort_d91out_Msg_Obstacle_Detection_Status
		Inherits OOutputPort(Of String)

		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Public Class OutputPort_d9out_Msg_Local_Operation_Handover
		Inherits OOutputPort(Of String)

		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	''' <summary>
	''' Input port typed SCI_LC_Report; changing this type changes what a bound source must supply.
	''' </summary>
	Public Class InputPort_P2in
		Inherits OInputPort(Of SCI_LC_Report)

		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	''' <summary>
	''' The t-prefixed outputs carry PulsedOut values instead of strings.
	''' </summary>
	Public Class OutputPort_t18out_Msg_Detection_Element_Status
		Inherits OOutputPort(Of PulsedOut)

		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Public Class OutputPort_t5out_Msg_LC_Functional_Status
		Inherits OOutputPort(Of PulsedOut)

		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Public Class OutputPort_t6out_Msg_LC_Monitoring_Status
		Inherits OOutputPort(Of PulsedOut)

		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Public Class OutputPort_t7out_Msg_LC_Failure_Status
		Inherits OOutputPort(Of PulsedOut)

		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Public Class OutputPort_t8out_Msg_Local_Request
		Inherits OOutputPort(Of PulsedOut)

		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Public Class OutputPort_t91out_Msg_Obstacle_Detection_Status
		Inherits OOutputPort(Of PulsedOut)

		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	''' <summary>
	''' This is the last of the PulsedOut outputs that the constructor creates and Bind connects by
	''' name.
	''' </summary>
	Public Class OutputPort_t9out_Msg_Local_Operation_Handover
		Inherits OOutputPort(Of PulsedOut)

		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Block5)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
End Class

End Namespace
