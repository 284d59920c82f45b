' Device core for F_SCI in SubS_LC_SR. The constructor creates the device's thirteen ports with
' names, payload types and studio identifiers. Bind then wires the output and in-out ports to
' other cores, which it finds by name through the sim master. The PDI connection state output goes
' to two consumers, and the three in-out ports link to S_SCI, F_EST and Block3. F_SCI.GetSimCore
' depends on the port names given here to fetch each port.
Imports SySimFWK
Imports Simulation_Package
Imports VBSimLibs
Namespace Simulator_LC.SubS_LC_SRPackage
Public Class F_SCI_F_SCI_EfeS_Sec_In_SubS_LC_SR
	Inherits SySimFWK.OSimDeviceCore
	''' <summary>
	''' Calling UnBind first means a repeated Bind does not add bindings a second time. Each loop
	''' binds to every core with the given name. If no core has that name, the loop body does not
	''' run and this code adds nothing to ErrList. Input ports get no binding in this method.
	''' </summary>
	Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
		' Reassigned by every For Each below.
		Dim TSimCore As SySimFWK.OSimDeviceCore = Nothing
		Me.UnBind()
		' BindPort takes the target core, this core's port name and then the target's port name.
		' Block3 is looked up again further down for p3inout.
		For Each TSimCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block3")
			Me.BindPort(TSimCore, "d50out_PDI_Connection_State", "d50in_PDI_Connection_State", ErrList)
		Next
		' The same d50 output also feeds the "inp" port of a second consumer, so one output fans
		' out to two inputs.
		For Each TSimCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_S_SCI_d50")
			Me.BindPort(TSimCore, "d50out_PDI_Connection_State", "inp", ErrList)
		Next
		For Each TSimCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_S_SCI_d60")
			' The close reason output feeds its own "inp" consumer.
			Me.BindPort(TSimCore, "d60out_PDI_Close_Reason", "inp", ErrList)
		Next
		For Each TSimCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.S_SCI")
			' In-out ports use BindIOPort, with the same port name on both sides.
			Me.BindIOPort(TSimCore, "P1inout", "P1inout", ErrList)
		Next
		For Each TSimCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.F_EST")
			' Pairs this p2inout with the p2inout of F_EST's core, whose own Bind only unbinds.
			Me.BindIOPort(TSimCore, "p2inout", "p2inout", ErrList)
		Next
		For Each TSimCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block3")
			' Block3 receives both the d50 state output and this p3inout link.
			Me.BindIOPort(TSimCore, "p3inout", "p3inout", ErrList)
		Next
		For Each TSimCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Out_F_SCI_T12")
			' The pulse output goes to an "inp" port like the other outputs.
			Me.BindPort(TSimCore, "T12out_Terminate_SCP_Connection", "inp", ErrList)
		Next
	End Sub
	''' <summary>
	''' D must actually be an F_SCI, because every port receives CType(D, F_SCI), and that cast
	''' throws for any other F_SCI_EfeS_Sec.
	''' </summary>
	Public Sub New(N As String, D As Simulation_Package.F_SCI_EfeS_Sec)
		' The base constructor takes the device first and then the name.
		MyBase.New(D, N)
		Me.SetStudioId("28c39ed2-5f38-40f5-9270-df333dac48ed")
		' P is typed Object, so each SetStudioId call resolves at run time. The ports stay
		' reachable through the core by name, which is why P can be overwritten.
		Dim P As Object = New Simulator_LC.SubS_LC_SRPackage.F_SCI_F_SCI_EfeS_Sec_In_SubS_LC_SR.InputPort_D3in_Con_PDI_Version("D3in_Con_PDI_Version", Me, CType(D, F_SCI))
		P.SetStudioId("5271c359-722f-473b-a07e-c5244ff2fcd7")
		P = New Simulator_LC.SubS_LC_SRPackage.F_SCI_F_SCI_EfeS_Sec_In_SubS_LC_SR.InputPort_D4in_Con_Checksum_Data("D4in_Con_Checksum_Data", Me, CType(D, F_SCI))
		P.SetStudioId("b0c3580c-8a45-455d-9af9-833c180d0748")
		P = New Simulator_LC.SubS_LC_SRPackage.F_SCI_F_SCI_EfeS_Sec_In_SubS_LC_SR.OutputPort_d50out_PDI_Connection_State("d50out_PDI_Connection_State", Me, CType(D, F_SCI))
		P.SetStudioId("2990e9ea-11a3-4b30-a3c7-6af9d79b421b")
		P = New Simulator_LC.SubS_LC_SRPackage.F_SCI_F_SCI_EfeS_Sec_In_SubS_LC_SR.OutputPort_d60out_PDI_Close_Reason("d60out_PDI_Close_Reason", Me, CType(D, F_SCI))
		P.SetStudioId("dc051405-29a1-47da-bb5d-275c1730d3a2")
		' P1inout, p2inout and p3inout set their conjugation inside their own constructors.
		P = New Simulator_LC.SubS_LC_SRPackage.F_SCI_F_SCI_EfeS_Sec_In_SubS_LC_SR.InputOutputPort_P1inout("P1inout", Me, CType(D, F_SCI))
		P.SetStudioId("cb064be2-a63a-4925-a74b-eb410dfefce2")
		P = New Simulator_LC.SubS_LC_SRPackage.F_SCI_F_SCI_EfeS_Sec_In_SubS_LC_SR.InputOutputPort_p2inout("p2inout", Me, CType(D, F_SCI))
		P.SetStudioId("247fee16-b288-4f7b-9f1c-b23ebc391c1e")
		P = New Simulator_LC.SubS_LC_SRPackage.F_SCI_F_SCI_EfeS_Sec_In_SubS_LC_SR.InputOutputPort_p3inout("p3inout", Me, CType(D, F_SCI))
		P.SetStudioId("69e6b160-8d39-4deb-a77c-decff9f777df")
		P = New Simulator_LC.SubS_LC_SRPackage.F_SCI_F_SCI_EfeS_Sec_In_SubS_LC_SR.InputPort_T10in_SCP_Connection_Terminated("T10in_SCP_Connection_Terminated", Me, CType(D, F_SCI))
		P.SetStudioId("e896b583-8b81-4687-aa57-731c28ccc3a8")
		' The sole output among the T-prefixed ports.
		P = New Simulator_LC.SubS_LC_SRPackage.F_SCI_F_SCI_EfeS_Sec_In_SubS_LC_SR.OutputPort_T12out_Terminate_SCP_Connection("T12out_Terminate_SCP_Connection", Me, CType(D, F_SCI))
		P.SetStudioId("a4cc69b1-75bd-4919-a739-8c1047a0e039")
		P = New Simulator_LC.SubS_LC_SRPackage.F_SCI_F_SCI_EfeS_Sec_In_SubS_LC_SR.InputPort_T20in_Protocol_Error("T20in_Protocol_Error", Me, CType(D, F_SCI))
		P.SetStudioId("c7cd7aaa-005c-4c8b-b3be-38fd18d8bc70")
		P = New Simulator_LC.SubS_LC_SRPackage.F_SCI_F_SCI_EfeS_Sec_In_SubS_LC_SR.InputPort_T21in_Formal_Telegram_Error("T21in_Formal_Telegram_Error", Me, CType(D, F_SCI))
		P.SetStudioId("60f980e8-e45b-4147-ad5c-f117de38e78f")
		P = New Simulator_LC.SubS_LC_SRPackage.F_SCI_F_SCI_EfeS_Sec_In_SubS_LC_SR.InputPort_T22in_Content_Telegram_Error("T22in_Content_Telegram_Error", Me, CType(D, F_SCI))
		P.SetStudioId("010bbbff-6d22-4cae-88df-ee29bc915e6a")
		P = New Simulator_LC.SubS_LC_SRPackage.F_SCI_F_SCI_EfeS_Sec_In_SubS_LC_SR.InputPort_T5in_SCP_Connection_Established("T5in_SCP_Connection_Established", Me, CType(D, F_SCI))
		P.SetStudioId("a4e07a16-77e6-4bf9-9a9a-79032546605f")
	End Sub
	''' <summary>
	''' Carries a String value.
	''' </summary>
	Public Class InputPort_D3in_Con_PDI_Version
		Inherits SySimFWK.OInputPort(Of System.String)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_SCI)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Public Class InputPort_D4in_Con_Checksum_Data
		Inherits SySimFWK.OInputPort(Of System.String)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_SCI)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	''' <summary>
	''' Publishes a String value. Bind sends it to both Block3 and Out_S_SCI_d50.
	''' </summary>
	Public Class OutputPort_d50out_PDI_Connection_State
		Inherits SySimFWK.OOutputPort(Of System.String)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_SCI)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Public Class OutputPort_d60out_PDI_Close_Reason
		Inherits SySimFWK.OOutputPort(Of System.String)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_SCI)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	''' <summary>
	''' Exchanges SCI_GEN signals with S_SCI.
	''' </summary>
	Public Class InputOutputPort_P1inout
		Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.SCI_GEN)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_SCI)
			MyBase.New(N, Core, PortOwner)
			' Conjugation check is on, and this end is not conjugated.
			Me.SetNeedsConjugatedCheck(True)
			Me.SetConjugated(False)
		End Sub
	End Class
	''' <summary>
	''' Same payload type and conjugation settings as F_EST's p2inout.
	''' </summary>
	Public Class InputOutputPort_p2inout
		Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.EST_SCI_GEN)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_SCI)
			MyBase.New(N, Core, PortOwner)
			Me.SetNeedsConjugatedCheck(True)
			Me.SetConjugated(False)
		End Sub
	End Class
	Public Class InputOutputPort_p3inout
		Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.F_SCI_Specific)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_SCI)
			MyBase.New(N, Core, PortOwner)
			Me.SetNeedsConjugatedCheck(True)
			' Conjugated, as on F_EST's p3inout.
			Me.SetConjugated(True)
		End Sub
	End Class
	Public Class InputPort_T10in_SCP_Connection_Terminated
		Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_SCI)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	''' <summary>
	''' Emits PulsedOut values, unlike the PulsedIn inputs.
	''' </summary>
	Public Class OutputPort_T12out_Terminate_SCP_Connection
		Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_SCI)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Public Class InputPort_T20in_Protocol_Error
		Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_SCI)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Public Class InputPort_T21in_Formal_Telegram_Error
		Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_SCI)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Public Class InputPort_T22in_Content_Telegram_Error
		Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_SCI)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	''' <summary>
	''' Like the other port classes, this one only forwards its name, core and owner to the base
	''' port.
	''' </summary>
	Public Class InputPort_T5in_SCP_Connection_Established
		Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_SCI)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
End Class
End Namespace
