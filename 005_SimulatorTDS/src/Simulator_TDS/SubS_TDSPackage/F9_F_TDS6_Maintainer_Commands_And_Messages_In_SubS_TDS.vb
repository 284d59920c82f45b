' Defines the device core for F9 in SubS_TDS. Its constructor registers the core and eight typed
' ports under fixed studio ids. Bind connects this device's outputs to named peer devices. The
' nested port classes only fix each port's value type and its owning F9 device. The ports are not
' kept in fields here, so the F9 wrapper later fetches them again by the same names. Bind releases
' earlier bindings first, then binds each of the three output ports to its peer, and reports
' problems in the given error list.
Option Explicit On
Option Infer Off

Imports VBSimLibs
Imports Simulation_Package
Imports SySimFWK
Imports Studio_Core_AE
Namespace Simulator_TDS.SubS_TDSPackage

	Public Class F9_F_TDS6_Maintainer_Commands_And_Messages_In_SubS_TDS
		Inherits SySimFWK.OSimDeviceCore

		''' ======================================================================
		Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
			' SD serves as the loop variable for all three loops.
			Dim SD As SySimFWK.OSimDeviceCore = Nothing

			' UnBind is called before any BindPort, so each Bind call starts from released
			' bindings instead of adding to earlier ones.
			UnBind()

			' Every core registered under this name is bound. With no match nothing is bound, and
			' with several matches each one is connected. BindPort takes the local port name, then
			' the peer's port name.
			For Each SD In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.D36")
				BindPort(SD, "D36out_Command_Rejected", "inp", ErrList)
			Next SD

			' p90out, which carries Request_Commands, goes to the p90in port of each core named
			' SubS_TDS.F3.
			For Each SD In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F3")
				BindPort(SD, "p90out", "p90in", ErrList)
			Next SD

			' T36out_Command_Rejected goes to the inp port of T36, just as D36out goes to D36
			' above.
			For Each SD In Me.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.T36")
				BindPort(SD, "T36out_Command_Rejected", "inp", ErrList)
			Next SD

		End Sub
		''' ======================================================================
		Public Sub New(ByVal N As String, ByVal D As Simulation_Package.F_TDS6_Maintainer_Commands_And_Messages)
			' The base constructor takes the device first and the name second, the reverse of this
			' constructor's parameter order.
			MyBase.New(D, N)

			' Studio ids are opaque identifiers and are passed through unchanged.
			Me.SetStudioId("3d8fa9e9-52e6-47e4-99db-653b2a62b410")
			' CallByName calls SetStudioId by name at run time on each new port. The device D is
			' handed to each port constructor, which expects an F9, so the device given here must
			' really be an F9.
			CallByName((New InputPort_D35in_Mode_Of_FC("D35in_Mode_Of_FC", Me, D)), "SetStudioId", CallType.Method, "193fa76d-e6e8-4f8c-a289-4312c580ba7d")
			CallByName((New OutputPort_D36out_Command_Rejected("D36out_Command_Rejected", Me, D)), "SetStudioId", CallType.Method, "bb6db74e-eade-4a74-b4da-f21df7dcf368")
			CallByName((New InputPort_p71in("p71in", Me, D)), "SetStudioId", CallType.Method, "cd91afd4-16d5-47df-ac67-7a640fac8f8b")
			CallByName((New OutputPort_p90out("p90out", Me, D)), "SetStudioId", CallType.Method, "1f96ef28-7914-434e-b91a-9705392c6548")
			CallByName((New InputPort_T34in_DRFC("T34in_DRFC", Me, D)), "SetStudioId", CallType.Method, "d5fd20e1-444c-4b96-90a3-e9ba3c2d816a")
			CallByName((New InputPort_T35in_FC("T35in_FC", Me, D)), "SetStudioId", CallType.Method, "e802fbf9-5890-401c-ba79-a87f02862a22")
			CallByName((New OutputPort_T36out_Command_Rejected("T36out_Command_Rejected", Me, D)), "SetStudioId", CallType.Method, "8e410133-cf47-48b3-add4-80f4b07847ec")
			CallByName((New InputPort_T41in_Visual_Sweeping_Confirmed("T41in_Visual_Sweeping_Confirmed", Me, D)), "SetStudioId", CallType.Method, "51732066-f71b-4c51-9828-4fd01ca985bd")
		End Sub
		''' ======================================================================
		Public Class InputPort_D35in_Mode_Of_FC
			Inherits SySimFWK.OInputPort(Of String)

			''' <summary>
			''' The owner parameter ties the port to the F9 wrapper rather than to the package base
			''' class.
			''' </summary>
			Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As F9)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		''' ======================================================================
		Public Class OutputPort_D36out_Command_Rejected
			Inherits SySimFWK.OOutputPort(Of String)

			Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As F9)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		''' ======================================================================
		Public Class InputPort_p71in
			Inherits SySimFWK.OInputPort(Of Simulation_Package.Request_Command_Rejected_Maintainer)

			Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As F9)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		''' ======================================================================
		Public Class OutputPort_p90out
			Inherits SySimFWK.OOutputPort(Of Simulation_Package.Request_Commands)

			Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As F9)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		''' ======================================================================
		Public Class InputPort_T34in_DRFC
			Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

			Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As F9)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		''' ======================================================================
		Public Class InputPort_T35in_FC
			Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

			Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As F9)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		''' ======================================================================
		Public Class OutputPort_T36out_Command_Rejected
			Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

			Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As F9)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		''' ======================================================================
		Public Class InputPort_T41in_Visual_Sweeping_Confirmed
			Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

			Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As F9)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
	End Class
End Namespace
