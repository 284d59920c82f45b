' Device core for F_EST in SubS_LC_SR. Its constructor creates every port of the device, each with
' a name, a typed payload and a studio identifier. Each port is built with this core and the
' owning F_EST, and its name is the key F_EST.GetSimCore later passes to GetInPorts, GetOutPorts
' or GetInOutPorts. The nested port classes only fix the payload type (Boolean, Int32, String, a
' pulse type or an interface type) and, for the two in-out ports, set conjugation.
Imports SySimFWK
Imports Simulation_Package
Imports VBSimLibs
Namespace Simulator_LC.SubS_LC_SRPackage
Partial Public Class F_EST_F_EST_EfeS_In_SubS_LC_SR
	Inherits SySimFWK.OSimDeviceCore
	''' <summary>
	''' Calls UnBind to drop existing bindings and adds no new ones. The connection to p2inout comes
	''' from F_SCI's core, which targets this core by the name "SubS_LC_SR.F_EST".
	''' </summary>
	Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
		Dim TSimCore As SySimFWK.OSimDeviceCore = Nothing
		Me.UnBind()
	End Sub
	''' <summary>
	''' N is the core name and D the owning device. D must actually be an F_EST, because every port
	''' receives CType(D, F_EST), and that cast throws for any other F_EST_EfeS.
	''' </summary>
	Public Sub New(N As String, D As Simulation_Package.F_EST_EfeS)
		' The base constructor takes the device first and the name second, the reverse of this
		' constructor's parameter order.
		MyBase.New(D, N)
		' This same identifier string appears among the allowed input signals of F_SCI's p2inout.
		Me.SetStudioId("0b73073d-dcf9-458f-9a7f-c51766c5590c")
		' P is typed Object, so each SetStudioId call is resolved at run time. Reusing P is
		' harmless because the ports stay reachable through the core by name, as F_EST.GetSimCore
		' shows.
		Dim P As Object = New Simulator_LC.SubS_LC_SRPackage.F_EST_F_EST_EfeS_In_SubS_LC_SR.InputPort_D20in_Con_MDM_Used("D20in_Con_MDM_Used", Me, CType(D, F_EST))
		P.SetStudioId("d6e25c32-a147-46c5-bc8a-6637605902ac")
		P = New Simulator_LC.SubS_LC_SRPackage.F_EST_F_EST_EfeS_In_SubS_LC_SR.InputPort_D21in_Con_tmax_No_Maintenance("D21in_Con_tmax_No_Maintenance", Me, CType(D, F_EST))
		P.SetStudioId("5baf50d2-fec3-46e3-a9b5-b34635554cfe")
		' The two outputs publish String values.
		P = New Simulator_LC.SubS_LC_SRPackage.F_EST_F_EST_EfeS_In_SubS_LC_SR.OutputPort_d51out_EST_EfeS_State("d51out_EST_EfeS_State", Me, CType(D, F_EST))
		P.SetStudioId("d9478565-7887-4e08-aff7-39e786a1b1b7")
		P = New Simulator_LC.SubS_LC_SRPackage.F_EST_F_EST_EfeS_In_SubS_LC_SR.OutputPort_d52out_EST_EfeS_init_SubState("d52out_EST_EfeS_init_SubState", Me, CType(D, F_EST))
		P.SetStudioId("fcdc3eea-e029-490b-aa80-1aaf05cf59b4")
		' The in-out ports are created after the data ports. Their conjugation is set inside their
		' own constructors.
		P = New Simulator_LC.SubS_LC_SRPackage.F_EST_F_EST_EfeS_In_SubS_LC_SR.InputOutputPort_p2inout("p2inout", Me, CType(D, F_EST))
		P.SetStudioId("0449b1ab-4e80-4511-8770-faf3b04acaef")
		P = New Simulator_LC.SubS_LC_SRPackage.F_EST_F_EST_EfeS_In_SubS_LC_SR.InputOutputPort_p3inout("p3inout", Me, CType(D, F_EST))
		P.SetStudioId("c0381c42-872e-4ef4-9d26-39dd3330c84c")
		' The pulse input ports follow. There is no T6in port in this set.
		P = New Simulator_LC.SubS_LC_SRPackage.F_EST_F_EST_EfeS_In_SubS_LC_SR.InputPort_T1in_Power_On_Detected("T1in_Power_On_Detected", Me, CType(D, F_EST))
		P.SetStudioId("50077d64-9f50-4d5a-9df6-374e65d04a8b")
		P = New Simulator_LC.SubS_LC_SRPackage.F_EST_F_EST_EfeS_In_SubS_LC_SR.InputPort_T2in_Power_Off_Detected("T2in_Power_Off_Detected", Me, CType(D, F_EST))
		P.SetStudioId("a5859b2c-c568-4dcc-9a92-8115137b56c5")
		P = New Simulator_LC.SubS_LC_SRPackage.F_EST_F_EST_EfeS_In_SubS_LC_SR.InputPort_T3in_Reset("T3in_Reset", Me, CType(D, F_EST))
		P.SetStudioId("8303bfff-bb38-44e1-8d84-5b282126d005")
		P = New Simulator_LC.SubS_LC_SRPackage.F_EST_F_EST_EfeS_In_SubS_LC_SR.InputPort_T4in_Booted("T4in_Booted", Me, CType(D, F_EST))
		P.SetStudioId("d7d824f1-143b-412b-9dda-407e7bd311f1")
		P = New Simulator_LC.SubS_LC_SRPackage.F_EST_F_EST_EfeS_In_SubS_LC_SR.InputPort_T5in_SIL_Not_Fulfilled("T5in_SIL_Not_Fulfilled", Me, CType(D, F_EST))
		P.SetStudioId("898c972c-098c-4901-9bf6-b6be0258f267")
		P = New Simulator_LC.SubS_LC_SRPackage.F_EST_F_EST_EfeS_In_SubS_LC_SR.InputPort_T7in_Invalid_Or_Missing_Basic_Data("T7in_Invalid_Or_Missing_Basic_Data", Me, CType(D, F_EST))
		P.SetStudioId("8922536e-2c03-461f-b5a7-d6d8b366f44b")
	End Sub
	Partial Public Class InputPort_D20in_Con_MDM_Used
		Inherits SySimFWK.OInputPort(Of System.Boolean)
		''' <summary>
		''' Carries a Boolean value.
		''' </summary>
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_EST)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Partial Public Class InputPort_D21in_Con_tmax_No_Maintenance
		Inherits SySimFWK.OInputPort(Of System.Int32)
		''' <summary>
		''' Carries an Int32 value.
		''' </summary>
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_EST)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Partial Public Class OutputPort_d51out_EST_EfeS_State
		Inherits SySimFWK.OOutputPort(Of System.String)
		''' <summary>
		''' Publishes a String value.
		''' </summary>
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_EST)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Partial Public Class OutputPort_d52out_EST_EfeS_init_SubState
		Inherits SySimFWK.OOutputPort(Of System.String)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_EST)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Partial Public Class InputOutputPort_p2inout
		Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.EST_SCI_GEN)
		''' <summary>
		''' Exchanges EST_SCI_GEN signals. F_SCI's p2inout uses the same payload type.
		''' </summary>
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_EST)
			MyBase.New(N, Core, PortOwner)
			' Turns on the conjugation check for this port.
			Me.SetNeedsConjugatedCheck(True)
			' Marks this end as not conjugated, the same setting F_SCI gives its p2inout.
			Me.SetConjugated(False)
		End Sub
	End Class
	Partial Public Class InputOutputPort_p3inout
		Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.F_SCI_Specific)
		''' <summary>
		''' Exchanges F_SCI_Specific signals. F_SCI's p3inout uses the same payload type.
		''' </summary>
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_EST)
			MyBase.New(N, Core, PortOwner)
			Me.SetNeedsConjugatedCheck(True)
			' Marks this end as conjugated, the same setting F_SCI gives its p3inout.
			Me.SetConjugated(True)
		End Sub
	End Class
	Partial Public Class InputPort_T1in_Power_On_Detected
		Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
		''' <summary>
		''' Each T-prefixed input here carries a PulsedIn value.
		''' </summary>
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_EST)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Partial Public Class InputPort_T2in_Power_Off_Detected
		Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_EST)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Partial Public Class InputPort_T3in_Reset
		Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_EST)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Partial Public Class InputPort_T4in_Booted
		Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_EST)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Partial Public Class InputPort_T5in_SIL_Not_Fulfilled
		Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_EST)
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
	Partial Public Class InputPort_T7in_Invalid_Or_Missing_Basic_Data
		Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
		Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F_EST)
			' Like the other ports, this one only forwards its name, core and owner to the base
			' port.
			MyBase.New(N, Core, PortOwner)
		End Sub
	End Class
End Class
End Namespace
