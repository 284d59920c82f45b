' Declares the simulation core for a command block. The constructor registers its input ports and
' one output port under fixed names, and Bind later connects that output to the P1in port of each
' core named SubS_LC_SR.Block2. Inputs come in three value types: String, Boolean and the
' profile's PulsedIn. The only outgoing data is SCI_LC_Command on P1out.
Imports Simulation_Package
Imports SySimFWK
Imports SySimFWKHelpers
Imports SMSupport
Imports VBSimLibs


Namespace Simulator_LC.SubS_LC_SRPackage

Public Class Block4_S_SCI_LC_Command_In_SubS_LC_SR
	Inherits OSimDeviceCore

	Public Overrides Sub Bind(ErrList As OErrorList)
		Dim T as OSimDeviceCore = Nothing

		' Unbinding before the loop means that calling Bind again does not build on bindings from
		' an earlier call.
		Call UnBind

		' Only the output is bound here; none of the input ports are connected by this method, and
		' if no core is named SubS_LC_SR.Block2, nothing is bound.
		For Each T In Me.GetSimMaster().GetAllSimCoreNamed("SubS_LC_SR.Block2")
			Call BindPort(T,"P1out","P1in",ErrList)
		Next

	End Sub

	''' <summary>
	''' Each port constructor takes its owner as Block4 while D is typed S_SCI_LC_Command, so D must
	''' be a Block4 instance at run time.
	''' </summary>
	Public Sub New(N As String, D As S_SCI_LC_Command)
		MyBase.New(D, N)
		Call SetStudioId("f1cd8e3d-ab63-4659-856b-d7fb19533588")

		' Declared as Object, P makes the SetStudioId calls late-bound; each is resolved on the
		' concrete port class when its line runs.
		Dim P As Object

		P = New InputPort_d1in_Cd_Activation("d1in_Cd_Activation",Me,D)
		Call P.SetStudioId("a805a8eb-1b33-42b2-aa43-4098228cbfbc")

		P = New InputPort_d3in_Cd_Local_Operation_Handover("d3in_Cd_Local_Operation_Handover",Me,D)
		Call P.SetStudioId("89749beb-5b65-405f-8e3b-b1c46d851ae6")

		P = New InputPort_d4in_Cd_Isolate_LC("d4in_Cd_Isolate_LC",Me,D)
		Call P.SetStudioId("d2fbe1f1-db04-4058-a05c-2d24164946f6")

		P = New InputPort_d50in_PDI_Connection_State("d50in_PDI_Connection_State",Me,D)
		Call P.SetStudioId("08b1c26c-a43d-4224-9b4f-983a8b85ebfa")

		' The two D-prefixed ports take Boolean values, unlike the String d-ports above.
		P = New InputPort_D65in_Con_Use_Pre_Activation("D65in_Con_Use_Pre_Activation",Me,D)
		Call P.SetStudioId("836ffca8-b802-4fa6-b08d-aaa1a68921cc")

		P = New InputPort_D67in_Con_Use_Isolation("D67in_Con_Use_Isolation",Me,D)
		Call P.SetStudioId("5469b4ab-b44d-427f-b971-68d5ff0c8133")


		' P1out is the only output and the port that Bind links to P1in on Block2 cores; it
		' carries SCI_LC_Command values.
		P = New OutputPort_P1out("P1out",Me,D)
		Call P.SetStudioId("e3abc1fe-46b3-46f7-a8ba-0e47681fecfa")

		' The t-prefixed ports take PulsedIn values from EULYNX_Profile rather than plain strings.
		P = New InputPort_t1in_Cd_Activation("t1in_Cd_Activation",Me,D)
		Call P.SetStudioId("8f7b6f0f-15ac-474d-bd44-2928bca91302")

		P = New InputPort_t2in_Cd_Deactivation("t2in_Cd_Deactivation",Me,D)
		Call P.SetStudioId("9c4292cc-d83e-4b3e-ade3-8298f3762dd3")

		P = New InputPort_t3in_Cd_Local_Operation_Handover("t3in_Cd_Local_Operation_Handover",Me,D)
		Call P.SetStudioId("0d0bce66-9849-4dc7-a14f-56ad447824be")

		P = New InputPort_t4in_Cd_Isolate_LC("t4in_Cd_Isolate_LC",Me,D)
		Call P.SetStudioId("4ca93bd8-4de0-4cff-ad94-028c8c20958a")
	End Sub

	Public Class InputPort_d1in_Cd_Activation
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block4)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_d3in_Cd_Local_Operation_Handover
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block4)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_d4in_Cd_Isolate_LC
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block4)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_d50in_PDI_Connection_State
		Inherits OInputPort(Of String)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block4)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	''' <summary>
	''' Boolean-typed input; its only difference from the String port classes above is the type
	''' argument to OInputPort.
	''' </summary>
	Public Class InputPort_D65in_Con_Use_Pre_Activation
		Inherits OInputPort(Of Boolean)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block4)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_D67in_Con_Use_Isolation
		Inherits OInputPort(Of Boolean)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block4)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class OutputPort_P1out
		Inherits OOutputPort(Of SCI_LC_Command)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block4)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	''' <summary>
	''' Same shape as the other port classes, with the element type set to PulsedIn from
	''' EULYNX_Profile.Data_Types.
	''' </summary>
	Public Class InputPort_t1in_Cd_Activation
		Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block4)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_t2in_Cd_Deactivation
		Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block4)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_t3in_Cd_Local_Operation_Handover
		Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block4)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

	Public Class InputPort_t4in_Cd_Isolate_LC
		Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
		Public Sub New(N As String, Core As OSimDeviceCore,PortOwner As Block4)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class

End Class

End Namespace
