Imports SMSupport
Imports SySimFWK
Imports Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Imports EULYNX_Profile.Controls.OutputTextBox

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
''' <summary>
''' Simulation core for the Hilfe1 device. Its constructor creates seven ports: two in/out ports
''' carrying F_SCI_Specific and EST_SMI_GEN, and five PulsedIn inputs. Bind connects only the two
''' in/out ports: F_Specific goes to the "p3inout" port of each core named SCI_Sec_NEU, and SMI_Gen
''' to "p3inout" of each core named ESTNEU1. Inputs are connected from the sending side. For
''' example, the reboot-required button core binds its "outp" to the port here named
''' "HilfMDM_Reboot_Required". Renaming an input therefore breaks that sender's binding and the
''' lookup in Hilfe1.GetSimCore.
''' </summary>
Public Class Hilfe1_Hilfsblock_In_GenericFieldElementSubsystemNew
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing

        UnBind

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Sec_NEU")
            ' BindIOPort runs once per matching core. With no match, F_Specific gets no binding
            ' from this loop.
            BindIOPort(DestCore, "F_Specific", "p3inout", ErrList)
        Next

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.ESTNEU1")
            ' Uses the same remote port name, "p3inout", as the F_Specific binding, but on a
            ' different target core.
            BindIOPort(DestCore, "SMI_Gen", "p3inout", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' Carries F_SCI_Specific values in both directions between this block and SCI_Sec_NEU.
    ''' </summary>
    Public Class InputOutputPort_F_Specific : Inherits SySimFWK.OInputOutputPort(Of F_SCI_Specific)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Hilfe1)
            MyBase.New(N, Core, PortOwner)

            ' Enables the conjugation check for this port and marks it not conjugated. SMI_Gen
            ' below sets the same check but marks itself conjugated, so the two in/out ports
            ' differ only in this flag.
            SetNeedsConjugatedCheck(True)
            SetConjugated(False)
        End Sub
    End Class

    Public Class InputPort_HilfFinished_Data_Update : Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Hilfe1)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class

    ''' <summary>
    ''' Bound from the maintenance-commanded pulse-button core. Its Bind names this port as
    ''' "HilfMDM_Maintenance_Commanded".
    ''' </summary>
    Public Class InputPort_HilfMDM_Maintenance_Commanded : Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Hilfe1)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class

    ''' <summary>
    ''' Bound from the reboot-required pulse-button core. Its Bind passes this exact port name as
    ''' the target.
    ''' </summary>
    Public Class InputPort_HilfMDM_Reboot_Required : Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Hilfe1)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class

    ''' <summary>
    ''' Bound from the triggered-reset pulse-button core. Its Bind passes this exact port name as
    ''' the target.
    ''' </summary>
    Public Class InputPort_HilfMDM_Triggered_Reset : Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Hilfe1)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class

    Public Class InputPort_HilfStatus_Update_Completed : Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Hilfe1)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class

    Public Class InputOutputPort_SMI_Gen : Inherits SySimFWK.OInputOutputPort(Of EST_SMI_GEN)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Hilfe1)
            MyBase.New(N, Core, PortOwner)

            SetNeedsConjugatedCheck(True)
            ' Conjugated, unlike F_Specific. It is still checked when bound to ESTNEU1.
            SetConjugated(True)
        End Sub
    End Class

    Public Sub New(N As String, D As Hilfsblock)
        MyBase.New(D, N)
        SetStudioId("ad6c97f1-4d7a-4499-bb65-be71fbef2118")

        ' Create and Add all the ports to the parent DeviceInstance

        Dim InPort As Object
        ' Every port gets Me as its core and D as its owner. InPort is reused for each one and is
        ' used only to set the studio id. These seven names are the ones Bind and
        ' Hilfe1.GetSimCore refer to.
        InPort = New InputOutputPort_F_Specific("F_Specific", Me, D) : InPort.SetStudioId("3aaaa1cb-85d2-4e88-8c97-4ad143523fd4")
        InPort = New InputPort_HilfFinished_Data_Update("HilfFinished_Data_Update", Me, D) : InPort.SetStudioId("4acde22c-2dde-4f15-a4ff-882c72a5da9a")
        InPort = New InputPort_HilfMDM_Maintenance_Commanded("HilfMDM_Maintenance_Commanded", Me, D) : InPort.SetStudioId("0a49ab06-c237-45da-861c-56f1693fedc5")
        InPort = New InputPort_HilfMDM_Reboot_Required("HilfMDM_Reboot_Required", Me, D) : InPort.SetStudioId("f56e4004-3173-4f89-97c6-e3f31714bc2e")
        InPort = New InputPort_HilfMDM_Triggered_Reset("HilfMDM_Triggered_Reset", Me, D) : InPort.SetStudioId("01b4d055-2ad3-4526-b99b-6751a3a5b42d")
        InPort = New InputPort_HilfStatus_Update_Completed("HilfStatus_Update_Completed", Me, D) : InPort.SetStudioId("936aee97-8c32-40ac-9f8e-de365037da4c")
        InPort = New InputOutputPort_SMI_Gen("SMI_Gen", Me, D) : InPort.SetStudioId("d210520b-778f-4179-b6f4-d77a0cd71978")
    End Sub

End Class


End Namespace
