' Connects an F_SCI_TDS_Report_TDP device to the SySim simulation framework in the same way as
' F11. The core class builds three String inputs, an in-out port of F_SCI_Specific and an output
' of SCI_TDS_TDP; Bind links the in-out port to every SubS_TDS.F1gen core and the output to every
' SubS_TDS.F14 and SubS_TDS.S4 core. GetSimCore creates the core once, shares it with inherited
' SimCore properties, fetches the ports and registers an allowed input signal on the in-out port,
' after which core events drive the state machine.
Option Strict Off
Option Explicit On

Imports SySimFWK
Imports Simulation_Package
Imports SubS_TDS.SubS_TDS_Utility
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage
	Public Class F12_F_SCI_TDS_Report_TDP_In_SubS_TDS
		Inherits OSimDeviceCore
		''' <summary>
		''' Port names here must match the lookups in F12.GetSimCore and the names used in Bind; D
		''' is narrowed to F12 at run time for the port constructors.
		''' </summary>
		Public Sub New(ByVal N As String, ByVal D As F_SCI_TDS_Report_TDP)
			MyBase.New(D, N)
			SetStudioId("21fa448f-08da-4291-8625-b0821bf95e42") 'Original Guid="21fa448f-08da-4291-8625-b0821bf95e42"
			Dim P As Object = New _
			InputPort_d50in_PDI_Connection_State("d50in_PDI_Connection_State", Me, D)
			P.SetStudioId("e80c4d2f-95bb-4001-ab33-84649fafdc72") 'Original Guid="e80c4d2f-95bb-4001-ab33-84649fafdc72"
			P = New _
			InputPort_d53in_Reported_TDP_Status("d53in_Reported_TDP_Status", Me, D)
			P.SetStudioId("7bc4c732-af2e-4a59-be05-ddd18b3f2688") 'Original Guid="7bc4c732-af2e-4a59-be05-ddd18b3f2688"
			P = New _
			InputPort_d54int_Reported_TDP_Direction("d54int_Reported_TDP_Direction", Me, D)
			P.SetStudioId("836ff327-5f9a-4b2a-a923-7459fd013e0c") 'Original Guid="836ff327-5f9a-4b2a-a923-7459fd013e0c"
			P = New _
			InputOutputPort_p3inout("p3inout", Me, D)
			P.SetStudioId("515a4791-923d-4ca7-8cd4-079b873cf9de") 'Original Guid="515a4791-923d-4ca7-8cd4-079b873cf9de"
			P = New _
			OutputPort_P52out("P52out", Me, D)
			P.SetStudioId("bb4e705f-35a5-436c-ad4d-3b23d02dfbca") 'Original Guid="bb4e705f-35a5-436c-ad4d-3b23d02dfbca"
		End Sub
		''' <summary>
		''' After UnBind, the in-out port is bound with BindIOPort under the same name on both
		''' sides, while P52out feeds two core names whose input names differ only in case, p52in on
		''' F14 and P52in on S4.
		''' </summary>
		Public Overrides Sub Bind(ByVal ErrList As OErrorList)
			Dim DestCore As OSimDeviceCore = Nothing
			UnBind()
			For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1gen")
				BindIOPort(DestCore, "p3inout", "p3inout", ErrList)
			Next
			For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F14")
				BindPort(DestCore, "P52out", "p52in", ErrList)
			Next
			For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S4")
				BindPort(DestCore, "P52out", "P52in", ErrList)
			Next
		End Sub
		Public Class InputPort_d50in_PDI_Connection_State
			Inherits OInputPort(Of String)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F12)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		Public Class InputPort_d53in_Reported_TDP_Status
			Inherits OInputPort(Of String)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F12)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		Public Class InputPort_d54int_Reported_TDP_Direction
			Inherits OInputPort(Of String)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F12)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
		''' <summary>
		''' Unlike the one-way ports, this port enables the conjugation check and sets itself as not
		''' conjugated when it is created, before Bind can link it.
		''' </summary>
		Public Class InputOutputPort_p3inout
			Inherits OInputOutputPort(Of F_SCI_Specific)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F12)
				MyBase.New(N, Core, PortOwner)
				MyBase.SetNeedsConjugatedCheck(True)
				MyBase.SetConjugated(False)
			End Sub
		End Class
		Public Class OutputPort_P52out
			Inherits OOutputPort(Of SCI_TDS_TDP)
			Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F12)
				MyBase.New(N, Core, PortOwner)
			End Sub
		End Class
	End Class
	<System.ComponentModel.ToolboxItem(True)> _
	Public Class F12
		Inherits F_SCI_TDS_Report_TDP
		Implements OISimDevice

		Private LastScanTime As TimeSpan
		Protected WithEvents SimCore As OSimDeviceCore
		Private _SySimTooltip As String = "F12:F_SCI_TDS_Report_TDP"
		<System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")> _
		 Public Property SySimTooltip As String
			Get
				Return _SySimTooltip
			End Get
			Set(ByVal Value As String)
				_SySimTooltip = Value
			End Set
		End Property
		''' <summary>
		''' Same lazy pattern as F11.GetSimCore: the core is made on the first call only, shared
		''' with any SimCore property on an ancestor type, and its ports are fetched by name.
		''' </summary>
		Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
			If SimCore Is Nothing Then
				SimCore = New F12_F_SCI_TDS_Report_TDP_In_SubS_TDS("SubS_TDS.F12", Me)
				Dim T As System.Type = Me.GetType
				While Not T.BaseType Is Nothing
					Dim PI As Reflection.PropertyInfo = T.BaseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.IgnoreCase)
					If Not PI Is Nothing Then PI.SetValue(Me, SimCore, Nothing)
					T = T.BaseType
				End While
				d50in_PDI_Connection_State = SimCore.GetInPorts("d50in_PDI_Connection_State")
				d53in_Reported_TDP_Status = SimCore.GetInPorts("d53in_Reported_TDP_Status")
				d54int_Reported_TDP_Direction = SimCore.GetInPorts("d54int_Reported_TDP_Direction")
				p3inout = SimCore.GetInOutPorts("p3inout")
				' Registers an allowed input signal by its identifier string on the in-out port;
				' this happens once, inside the first-call branch.
				p3inout.AddAllowedInputSignal("1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47")
				P52out = SimCore.GetOutPorts("P52out")
			End If
			Return SimCore
		End Function
		''' <summary>
		''' Queues a state machine step up to Tm with a new Duration, on each advance event from the
		''' core.
		''' </summary>
		Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
			Dim Dl As New Duration
			SMQueueStep(Tm, Dl)
		End Sub
		Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
			SMGInitialize(False)
		End Sub
		Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
			SMGTerminate()
		End Sub
	End Class
End Namespace
