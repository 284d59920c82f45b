' Builds the simulation core for a helper block. The constructor registers seven ports, each
' tagged with a fixed studio identifier: an F_SCI_Specific in-out port, five pulsed input ports
' and an EST_SMI_GEN in-out port. Bind later links the SMI_Gen port to the p3inout port of every
' core registered as SubS_LS_SR.F_EST_Gen. Binding looks ports up by name, so the names given here
' must match the strings used in Bind.
Option Strict Off
Option Explicit On

Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class Help1_Hilfsblock_In_SubS_LS_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim e As SySimFWK.OSimDeviceCore = Nothing
        ' The base UnBind runs before any binding, so every call to Bind starts from the base
        ' class's unbound state and relinks against the cores registered at that moment.
        MyBase.UnBind()
        ' Every core registered under this name is bound. With zero matches the loop body never
        ' runs and nothing is bound. With two matches the one SMI_Gen port is bound to both.
        For Each e In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.F_EST_Gen")
            ' The first port name is this core's own port, as registered in the constructor; the
            ' second is the port on e.
            MyBase.BindIOPort(e, "SMI_Gen", "p3inout", ErrList)
        Next
    End Sub

    Public Sub New(N As String, D As Simulation_Package.Hilfsblock)
        MyBase.New(D, N)
        MyBase.SetStudioId("60999868-9f56-4d81-9b52-96b349623cc7")
        ' e is typed Object, so with Option Strict Off each SetStudioId call is resolved
        ' late-bound on whichever port was just created. The variable is simply reused for the
        ' next port.
        Dim e As Object = New InputOutputPort_F_Specific("F_Specific", Me, D)
        e.SetStudioId("c2fd7024-439b-4745-8b65-d4b6f9334967")
        e = New InputPort_HilfFinished_Data_Update("HilfFinished_Data_Update", Me, D)
        e.SetStudioId("7e48bb7d-0dfe-470f-aafe-04b89ac71c43")
        e = New InputPort_HilfMDM_Maintenance_Commanded("HilfMDM_Maintenance_Commanded", Me, D)
        e.SetStudioId("efa3ec4b-b7b8-42f8-bd5f-adbc9ba9234c")
        e = New InputPort_HilfMDM_Reboot_Required("HilfMDM_Reboot_Required", Me, D)
        e.SetStudioId("c03fe22a-3d97-43b3-850c-a3b58c78b245")
        e = New InputPort_HilfMDM_Triggered_Reset("HilfMDM_Triggered_Reset", Me, D)
        e.SetStudioId("d62f2577-dab8-44fa-bb81-388da2030ed7")
        e = New InputPort_HilfStatus_Update_Completed("HilfStatus_Update_Completed", Me, D)
        e.SetStudioId("e4350f68-f07c-43bc-a8cb-7e269b3d06dd")
        e = New InputOutputPort_SMI_Gen("SMI_Gen", Me, D)
        e.SetStudioId("a78e1092-d682-4950-8856-6b92021f881a")
    End Sub

    Public Class InputOutputPort_F_Specific
        Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.F_SCI_Specific)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Help1)
            MyBase.New(N, Core, PortOwner)
            MyBase.SetNeedsConjugatedCheck(True)
            ' Both in-out ports request a conjugation check. F_Specific is declared
            ' non-conjugated, while SMI_Gen below is declared conjugated.
            MyBase.SetConjugated(False)
        End Sub
    End Class

    ''' <summary>
    ''' The five input port classes only forward to the base constructor and differ solely in name.
    ''' Each pulsed input is therefore its own type.
    ''' </summary>
    Public Class InputPort_HilfFinished_Data_Update
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Help1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_HilfMDM_Maintenance_Commanded
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Help1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_HilfMDM_Reboot_Required
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Help1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_HilfMDM_Triggered_Reset
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Help1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_HilfStatus_Update_Completed
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Help1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputOutputPort_SMI_Gen
        Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.EST_SMI_GEN)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Help1)
            MyBase.New(N, Core, PortOwner)
            MyBase.SetNeedsConjugatedCheck(True)
            MyBase.SetConjugated(True)
        End Sub
    End Class
End Class
End Namespace
