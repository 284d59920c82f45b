''' <summary>
''' Defines a simulation core for a helper block. Bind links its SMI_Gen in/out port to the p3inout
''' port of every core named F_EST_Gen, and the constructor creates seven ports under fixed names
''' and identifiers. The five pulse inputs prefixed Hilf and the F_Specific in/out port are created
''' here but are not connected by this Bind.
''' </summary>
Public Class Help1_Hilfsblock_In_SubS_P_SR_Non_4W_IF_2
Inherits SySimFWK.OSimDeviceCore
Public Overrides Sub Bind(ErrList as SySimFWK.OErrorList)
    dim DestCore as SySimFWK.OSimDeviceCore = nothing
    ' Earlier bindings are removed first, so repeated calls do not stack connections.
    me.UnBind()
    for each DestCore in GetSimMaster().GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.F_EST_Gen")
        ' Here the local and destination port names differ, unlike the in/out bindings in
        ' F_SCI_Gen's core, which pair ports of the same name.
        Me.BindIOPort(DestCore, "SMI_Gen", "p3inout", ErrList)
    next
End Sub
''' <summary>
''' D is passed as owner to every port, whose parameter is typed Help1, so D must be convertible to
''' Help1 at run time. The base constructor receives D and N in swapped order.
''' </summary>
Public Sub New(ByVal N As String, D as Simulation_Package.Hilfsblock)
MyBase.New(D, N)
Me.SetStudioId("99a1493e-c7c7-4544-a3cc-3d80e2de257f")
Dim inst_F_Specific as new InputOutputPort_F_Specific("F_Specific", Me,D)
inst_F_Specific.SetStudioId("c2fd7024-439b-4745-8b65-d4b6f9334967")
Dim inst_HilfFinished_Data_Update as new InputPort_HilfFinished_Data_Update("HilfFinished_Data_Update", Me,D)
inst_HilfFinished_Data_Update.SetStudioId("270aceca-5b9b-4229-8391-6035cc5bca32")
Dim inst_HilfMDM_Maintenance_Commanded as new InputPort_HilfMDM_Maintenance_Commanded("HilfMDM_Maintenance_Commanded", Me,D)
inst_HilfMDM_Maintenance_Commanded.SetStudioId("5538060f-77b9-4479-972f-37a4c3edbcad")
Dim inst_HilfMDM_Reboot_Required as new InputPort_HilfMDM_Reboot_Required("HilfMDM_Reboot_Required", Me,D)
inst_HilfMDM_Reboot_Required.SetStudioId("2052cf46-e31a-499b-a4c4-a3c0e79ee381")
Dim inst_HilfMDM_Triggered_Reset as new InputPort_HilfMDM_Triggered_Reset("HilfMDM_Triggered_Reset", Me,D)
inst_HilfMDM_Triggered_Reset.SetStudioId("eb65d09e-512f-4eac-8e88-78e48b4138d3")
Dim inst_HilfStatus_Update_Completed as new InputPort_HilfStatus_Update_Completed("HilfStatus_Update_Completed", Me,D)
inst_HilfStatus_Update_Completed.SetStudioId("3fe75017-c1a7-42f0-8ff3-66eaccb32243")
Dim inst_SMI_Gen as new InputOutputPort_SMI_Gen("SMI_Gen", Me,D)
inst_SMI_Gen.SetStudioId("2f119f64-e1c9-47c2-98ef-4bacd29d74ad")
End Sub
''' -----------------------------------------------------------------------------
''' In/Out Ports
''' -----------------------------------------------------------------------------
Public Class InputOutputPort_F_Specific
Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.F_SCI_Specific)
''' <summary>
''' This port carries the same F_SCI_Specific type as F_SCI_Gen's p3inout, but that port is marked
''' conjugated and this end is not.
''' </summary>
Public Sub New(ByVal N As String, ByVal Core as SySimFWK.OSimDeviceCore,ByVal PortOwner as Help1)
MyBase.New(N, Core,PortOwner)
Me.SetNeedsConjugatedCheck(true)
Me.SetConjugated(false)
End Sub
End Class
Public Class InputPort_HilfFinished_Data_Update
	Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
''' <summary>
''' Like the other Hilf inputs, this class only fixes the PulsedIn type and passes name, core and
''' owner to the base.
''' </summary>
Public Sub New(ByVal N As String, ByVal Core as SySimFWK.OSimDeviceCore,ByVal PortOwner as Help1)
MyBase.New(N, Core,PortOwner)
End Sub
End Class
Public Class InputPort_HilfMDM_Maintenance_Commanded
	Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
Public Sub New(ByVal N As String, ByVal Core as SySimFWK.OSimDeviceCore,ByVal PortOwner as Help1)
MyBase.New(N, Core,PortOwner)
End Sub
End Class
Public Class InputPort_HilfMDM_Reboot_Required
	Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
Public Sub New(ByVal N As String, ByVal Core as SySimFWK.OSimDeviceCore,ByVal PortOwner as Help1)
MyBase.New(N, Core,PortOwner)
End Sub
End Class
Public Class InputPort_HilfMDM_Triggered_Reset
	Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
Public Sub New(ByVal N As String, ByVal Core as SySimFWK.OSimDeviceCore,ByVal PortOwner as Help1)
MyBase.New(N, Core,PortOwner)
End Sub
End Class
Public Class InputPort_HilfStatus_Update_Completed
	Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
Public Sub New(ByVal N As String, ByVal Core as SySimFWK.OSimDeviceCore,ByVal PortOwner as Help1)
MyBase.New(N, Core,PortOwner)
End Sub
End Class
Public Class InputOutputPort_SMI_Gen
Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.EST_SMI_GEN)
Public Sub New(ByVal N As String, ByVal Core as SySimFWK.OSimDeviceCore,ByVal PortOwner as Help1)
MyBase.New(N, Core,PortOwner)
' SMI_Gen is marked conjugated, and it is the end that Bind connects to F_EST_Gen's p3inout.
Me.SetNeedsConjugatedCheck(true)
Me.SetConjugated(true)
End Sub
End Class
End Class
