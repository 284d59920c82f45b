''' <summary>
''' Defines the simulation core for F_SCI_Gen. The constructor creates every port of the device
''' under a fixed name and identifier, and Bind connects this core's output and in/out ports to
''' neighbouring cores, which it finds by their qualified names. The nested port classes only fix
''' each port's value type and, for in/out ports, their conjugation. String ports carry the D and d
''' signals, and pulse types carry the T signals. Port names here must match the names F_SCI_Gen
''' looks up and the names the destination cores declare.
''' </summary>
Public Class F_SCI_Gen_F_SCI_EfeS_Sec_In_SubS_P_SR_Non_4W_IF_2
Inherits SySimFWK.OSimDeviceCore
''' <summary>
''' Only output and in/out ports of this core appear here, so none of its input ports is connected
''' by this method. The same ErrList is handed to every BindPort and BindIOPort call.
''' </summary>
Public Overrides Sub Bind(ErrList as SySimFWK.OErrorList)
dim DestCore as SySimFWK.OSimDeviceCore = nothing
' Earlier bindings of this core are removed first, so a repeated Bind starts over from no
' connections.
me.UnBind()
' Each loop binds to every core the master returns for that name. If it returns none, the body
' never runs and that destination stays unconnected.
for each DestCore in GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block7_1")
' The d50 output fans out to five destinations: four blocks receive it on their d50in port, and
' Out_SCI_d50 receives it on its inp port.
Me.BindPort(DestCore, "d50out_PDI_Connection_State", "d50in_PDI_Connection_State", ErrList)
next
for each DestCore in GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block7_2")
Me.BindPort(DestCore, "d50out_PDI_Connection_State", "d50in_PDI_Connection_State", ErrList)
next
for each DestCore in GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_6_1")
Me.BindPort(DestCore, "d50out_PDI_Connection_State", "d50in_PDI_Connection_State", ErrList)
next
for each DestCore in GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_8")
Me.BindPort(DestCore, "d50out_PDI_Connection_State", "d50in_PDI_Connection_State", ErrList)
next
for each DestCore in GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_SCI_d50")
Me.BindPort(DestCore, "d50out_PDI_Connection_State", "inp", ErrList)
next
for each DestCore in GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_SCI_d60")
Me.BindPort(DestCore, "d60out_PDI_Close_Reason", "inp", ErrList)
next
' In/out ports use BindIOPort, and each one here connects to a port of the same name on the
' destination.
for each DestCore in GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.S_SCI_Gen")
Me.BindIOPort(DestCore, "P1inout", "P1inout", ErrList)
next
for each DestCore in GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.F_EST_Gen")
Me.BindIOPort(DestCore, "p2inout", "p2inout", ErrList)
next
' Block_6_1 is matched a second time, so it receives both the d50 output and the p3inout
' connection.
for each DestCore in GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_6_1")
Me.BindIOPort(DestCore, "p3inout", "p3inout", ErrList)
next
for each DestCore in GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_SCI_T12")
Me.BindPort(DestCore, "T12out_Terminate_SCP_Connection", "inp", ErrList)
next
End Sub
''' <summary>
''' N and D reach the base constructor in swapped order. D is also passed as owner to every port,
''' whose parameter is typed F_SCI_Gen, so D must actually be an F_SCI_Gen or the conversion fails
''' at run time.
''' </summary>
Public Sub New(ByVal N As String, D as Simulation_Package.F_SCI_EfeS_Sec)
MyBase.New(D, N)
Me.SetStudioId("18fa93c8-e515-44a3-a8f3-e8e48f2200c5")
' The ports are kept only in locals. F_SCI_Gen reaches them afterwards through the core, using
' these same name strings.
Dim inst_D3in_Con_PDI_Version as new InputPort_D3in_Con_PDI_Version("D3in_Con_PDI_Version", Me,D)
inst_D3in_Con_PDI_Version.SetStudioId("a87f29dd-6c59-416e-9fc1-2d8369b8d87a")
Dim inst_D4in_Con_Checksum_Data as new InputPort_D4in_Con_Checksum_Data("D4in_Con_Checksum_Data", Me,D)
inst_D4in_Con_Checksum_Data.SetStudioId("4725c924-7e56-491f-bb8a-60e394aa8fbf")
Dim inst_d50out_PDI_Connection_State as new OutputPort_d50out_PDI_Connection_State("d50out_PDI_Connection_State", Me,D)
inst_d50out_PDI_Connection_State.SetStudioId("3306ee84-4d39-4b66-a8b3-4a68799c23b2")
Dim inst_d60out_PDI_Close_Reason as new OutputPort_d60out_PDI_Close_Reason("d60out_PDI_Close_Reason", Me,D)
inst_d60out_PDI_Close_Reason.SetStudioId("ddcc2f30-bf29-40cd-9d86-54ccfb5d7ad5")
Dim inst_P1inout as new InputOutputPort_P1inout("P1inout", Me,D)
inst_P1inout.SetStudioId("fa1eaec0-05ba-40d5-901a-6ad310094fe0")
Dim inst_p2inout as new InputOutputPort_p2inout("p2inout", Me,D)
inst_p2inout.SetStudioId("dc238dde-7b93-42dd-933d-4c138c405a5a")
Dim inst_p3inout as new InputOutputPort_p3inout("p3inout", Me,D)
inst_p3inout.SetStudioId("4e165e05-c882-4bbb-96ee-e3aa37e16dea")
Dim inst_T10in_SCP_Connection_Terminated as new InputPort_T10in_SCP_Connection_Terminated("T10in_SCP_Connection_Terminated", Me,D)
inst_T10in_SCP_Connection_Terminated.SetStudioId("a3a24444-8677-4ecf-ae9c-86e23c2186bd")
Dim inst_T12out_Terminate_SCP_Connection as new OutputPort_T12out_Terminate_SCP_Connection("T12out_Terminate_SCP_Connection", Me,D)
inst_T12out_Terminate_SCP_Connection.SetStudioId("0e7a5ab7-60b6-4659-87b3-507f7e56595e")
Dim inst_T20in_Protocol_Error as new InputPort_T20in_Protocol_Error("T20in_Protocol_Error", Me,D)
inst_T20in_Protocol_Error.SetStudioId("a7d64e04-e826-4064-8c14-025137c6598c")
Dim inst_T21in_Formal_Telegram_Error as new InputPort_T21in_Formal_Telegram_Error("T21in_Formal_Telegram_Error", Me,D)
inst_T21in_Formal_Telegram_Error.SetStudioId("7c114417-8f93-4f59-ada1-e20b489b7ffb")
Dim inst_T22in_Content_Telegram_Error as new InputPort_T22in_Content_Telegram_Error("T22in_Content_Telegram_Error", Me,D)
inst_T22in_Content_Telegram_Error.SetStudioId("74668ffd-790f-4d82-aa79-0ec99cb25470")
Dim inst_T5in_SCP_Connection_Established as new InputPort_T5in_SCP_Connection_Established("T5in_SCP_Connection_Established", Me,D)
inst_T5in_SCP_Connection_Established.SetStudioId("99c21c24-bd3d-4fd9-8846-bcfc6c010115")
End Sub
''' -----------------------------------------------------------------------------
''' Input Ports 
''' -----------------------------------------------------------------------------
Public Class InputPort_D3in_Con_PDI_Version
	Inherits SySimFWK.OInputPort(Of String)
''' <summary>
''' The constructor passes name, core and owner straight to the framework base. The class exists
''' only to fix the port's value type, which is String here.
''' </summary>
Public Sub New(ByVal N As String, ByVal Core as SySimFWK.OSimDeviceCore,ByVal PortOwner as F_SCI_Gen)
MyBase.New(N, Core,PortOwner)
End Sub
End Class
Public Class InputPort_D4in_Con_Checksum_Data
	Inherits SySimFWK.OInputPort(Of String)
Public Sub New(ByVal N As String, ByVal Core as SySimFWK.OSimDeviceCore,ByVal PortOwner as F_SCI_Gen)
MyBase.New(N, Core,PortOwner)
End Sub
End Class
''' -----------------------------------------------------------------------------
''' Output Ports 
''' -----------------------------------------------------------------------------
Public Class OutputPort_d50out_PDI_Connection_State
	Inherits SySimFWK.OOutputPort(Of String)
Public Sub New(ByVal N As String, ByVal Core as SySimFWK.OSimDeviceCore,ByVal PortOwner as F_SCI_Gen)
MyBase.New(N, Core,PortOwner)
End Sub
End Class
Public Class OutputPort_d60out_PDI_Close_Reason
	Inherits SySimFWK.OOutputPort(Of String)
Public Sub New(ByVal N As String, ByVal Core as SySimFWK.OSimDeviceCore,ByVal PortOwner as F_SCI_Gen)
MyBase.New(N, Core,PortOwner)
End Sub
End Class
''' -----------------------------------------------------------------------------
''' In/Out Ports
''' -----------------------------------------------------------------------------
Public Class InputOutputPort_P1inout
Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.SCI_GEN)
Public Sub New(ByVal N As String, ByVal Core as SySimFWK.OSimDeviceCore,ByVal PortOwner as F_SCI_Gen)
MyBase.New(N, Core,PortOwner)
' These calls enable the framework's conjugation check for this port and mark this end as not
' conjugated. p2inout is set the same way, while p3inout is marked conjugated.
Me.SetNeedsConjugatedCheck(true)
Me.SetConjugated(false)
End Sub
End Class
Public Class InputOutputPort_p2inout
Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.EST_SCI_GEN)
Public Sub New(ByVal N As String, ByVal Core as SySimFWK.OSimDeviceCore,ByVal PortOwner as F_SCI_Gen)
MyBase.New(N, Core,PortOwner)
Me.SetNeedsConjugatedCheck(true)
Me.SetConjugated(false)
End Sub
End Class
Public Class InputOutputPort_p3inout
Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.F_SCI_Specific)
Public Sub New(ByVal N As String, ByVal Core as SySimFWK.OSimDeviceCore,ByVal PortOwner as F_SCI_Gen)
MyBase.New(N, Core,PortOwner)
Me.SetNeedsConjugatedCheck(true)
Me.SetConjugated(true)
End Sub
End Class
Public Class InputPort_T10in_SCP_Connection_Terminated
	Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
Public Sub New(ByVal N As String, ByVal Core as SySimFWK.OSimDeviceCore,ByVal PortOwner as F_SCI_Gen)
MyBase.New(N, Core,PortOwner)
End Sub
End Class
Public Class OutputPort_T12out_Terminate_SCP_Connection
	Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
Public Sub New(ByVal N As String, ByVal Core as SySimFWK.OSimDeviceCore,ByVal PortOwner as F_SCI_Gen)
MyBase.New(N, Core,PortOwner)
End Sub
End Class
Public Class InputPort_T20in_Protocol_Error
	Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
Public Sub New(ByVal N As String, ByVal Core as SySimFWK.OSimDeviceCore,ByVal PortOwner as F_SCI_Gen)
MyBase.New(N, Core,PortOwner)
End Sub
End Class
Public Class InputPort_T21in_Formal_Telegram_Error
	Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
Public Sub New(ByVal N As String, ByVal Core as SySimFWK.OSimDeviceCore,ByVal PortOwner as F_SCI_Gen)
MyBase.New(N, Core,PortOwner)
End Sub
End Class
Public Class InputPort_T22in_Content_Telegram_Error
	Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
Public Sub New(ByVal N As String, ByVal Core as SySimFWK.OSimDeviceCore,ByVal PortOwner as F_SCI_Gen)
MyBase.New(N, Core,PortOwner)
End Sub
End Class
Public Class InputPort_T5in_SCP_Connection_Established
	Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
Public Sub New(ByVal N As String, ByVal Core as SySimFWK.OSimDeviceCore,ByVal PortOwner as F_SCI_Gen)
MyBase.New(N, Core,PortOwner)
End Sub
End Class
End Class
