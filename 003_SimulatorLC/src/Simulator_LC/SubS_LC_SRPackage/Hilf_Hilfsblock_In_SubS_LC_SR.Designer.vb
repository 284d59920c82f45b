Option Explicit On
Imports System
Imports SMSupport
Imports SySimFWK
Imports SySimTypes
Imports System.Windows.Forms

Namespace Simulator_LC.SubS_LC_SRPackage

Public Class Hilf_Hilfsblock_In_SubS_LC_SR
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Dest As OSimDeviceCore = Nothing

        Call UnBind()


        ' bind connections for InputOutputPort SMI_Gen 
        For Each Dest In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.F_EST")
            Call Me.BindIOPort(Dest, "SMI_Gen", "p3inout", ErrList)
        Next


    End Sub


    Public Sub New(N As String, D As Simulation_Package.Hilfsblock)
        MyBase.New(D, N)

        Call Me.SetStudioId("4e5feb83-6da4-4e56-a126-471e004045bf")

        Dim Prt As Object = Nothing

        Prt = New InputOutputPort_F_Specific("F_Specific", Me, D)
        Call Prt.SetStudioId("c2fd7024-439b-4745-8b65-d4b6f9334967")


        Prt = New InputPort_HilfFinished_Data_Update("HilfFinished_Data_Update", Me, D)
        Call Prt.SetStudioId("dcb982cd-f729-48b6-8a0c-370108a03484")


        Prt = New InputPort_HilfMDM_Maintenance_Commanded("HilfMDM_Maintenance_Commanded", Me, D)
        Call Prt.SetStudioId("83c0908c-8dbb-411c-93cd-f7cc67b096e7")


        Prt = New InputPort_HilfMDM_Reboot_Required("HilfMDM_Reboot_Required", Me, D)
        Call Prt.SetStudioId("eafda3c9-fd89-4910-87ab-db1de5b3e326")


        Prt = New InputPort_HilfMDM_Triggered_Reset("HilfMDM_Triggered_Reset", Me, D)
        Call Prt.SetStudioId("45085f8a-2e4f-4bea-a9bf-29a0a9beac12")


        Prt = New InputPort_HilfStatus_Update_Completed("HilfStatus_Update_Completed", Me, D)
        Call Prt.SetStudioId("e4350f68-f07c-43bc-a8cb-7e269b3d06dd")


        Prt = New InputOutputPort_SMI_Gen("SMI_Gen", Me, D)
        Call Prt.SetStudioId("f678371d-f122-44e9-b412-d3d03d00afb1")

    End Sub


    ' declare physical ports for this core
    Public Class InputOutputPort_F_Specific
        Inherits OInputOutputPort(Of Simulation_Package.F_SCI_Specific)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Simulator_LC.SubS_LC_SRPackage.Hilf)
            MyBase.New(N, Core, PortOwner)
            Call Me.SetNeedsConjugatedCheck(True)
            Call Me.SetConjugated(False)
        End Sub
    End Class


    Public Class InputPort_HilfFinished_Data_Update
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Simulator_LC.SubS_LC_SRPackage.Hilf)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class


    Public Class InputPort_HilfMDM_Maintenance_Commanded
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Simulator_LC.SubS_LC_SRPackage.Hilf)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class


    Public Class InputPort_HilfMDM_Reboot_Required
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Simulator_LC.SubS_LC_SRPackage.Hilf)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class


    Public Class InputPort_HilfMDM_Triggered_Reset
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Simulator_LC.SubS_LC_SRPackage.Hilf)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class


    Public Class InputPort_HilfStatus_Update_Completed
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Simulator_LC.SubS_LC_SRPackage.Hilf)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class


    Public Class InputOutputPort_SMI_Gen
        Inherits OInputOutputPort(Of Simulation_Package.EST_SMI_GEN)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Simulator_LC.SubS_LC_SRPackage.Hilf)
            MyBase.New(N, Core, PortOwner)
            Call Me.SetNeedsConjugatedCheck(True)
            Call Me.SetConjugated(True)
        End Sub
    End Class


End Class

End Namespace
