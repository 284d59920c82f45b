Namespace Simulator_TDS.SubS_TDSPackage
    Public Class H1_Hilfsblock_In_SubS_TDS
        Inherits SySimFWK.OSimDeviceCore

Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
	Dim Coupl_Device As SySimFWK.OSimDeviceCore = Nothing
	UnBind()
	
	For Each Coupl_Device In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F2gen")
	    BindIOPort(Coupl_Device, "SMI_Gen", "p3inout",ErrList)
	Next
	
End Sub


        Public Sub New(N As String, D As Simulation_Package.Hilfsblock)
            MyBase.New(D, N)
            'BaseId
            Me.SetStudioId("a09cfb49-1f24-448c-ba9d-b09652c2592b")

            Dim PI_F_Specific As Object
            PI_F_Specific = New InputOutputPort_F_Specific("F_Specific", Me, D)
            PI_F_Specific.SetStudioId("c4d25c68-b3e9-4a1c-bc77-daa6aa1cc346")
            Dim PI_HilfFinished_Data_Update As Object
            PI_HilfFinished_Data_Update = New InputPort_HilfFinished_Data_Update("HilfFinished_Data_Update", Me, D)
            PI_HilfFinished_Data_Update.SetStudioId("dd0dd0d7-c534-4f3d-9f34-f63ccffcc308")
            Dim PI_HilfMDM_Maintenance_Commanded As Object
            PI_HilfMDM_Maintenance_Commanded = New InputPort_HilfMDM_Maintenance_Commanded("HilfMDM_Maintenance_Commanded", Me, D)
            PI_HilfMDM_Maintenance_Commanded.SetStudioId("1fadbd17-e7e5-4ead-b0f5-7acdbe0a81e7")
            Dim PI_HilfMDM_Reboot_Required As Object
            PI_HilfMDM_Reboot_Required = New InputPort_HilfMDM_Reboot_Required("HilfMDM_Reboot_Required", Me, D)
            PI_HilfMDM_Reboot_Required.SetStudioId("9910a2c0-32ea-4b8d-8711-d4ba7d6a0419")
            Dim PI_HilfMDM_Triggered_Reset As Object
            PI_HilfMDM_Triggered_Reset = New InputPort_HilfMDM_Triggered_Reset("HilfMDM_Triggered_Reset", Me, D)
            PI_HilfMDM_Triggered_Reset.SetStudioId("56ce6575-9454-4600-becf-9e9cb89dd196")
            Dim PI_HilfStatus_Update_Completed As Object
            PI_HilfStatus_Update_Completed = New InputPort_HilfStatus_Update_Completed("HilfStatus_Update_Completed", Me, D)
            PI_HilfStatus_Update_Completed.SetStudioId("63bba61b-edbf-417d-ba06-f45301f2cf76")
            Dim PI_SMI_Gen As Object
            PI_SMI_Gen = New InputOutputPort_SMI_Gen("SMI_Gen", Me, D)
            PI_SMI_Gen.SetStudioId("0302c2c1-b7ee-442a-a5ff-53ffc402974f")
        End Sub
        Public Class InputOutputPort_F_Specific
            Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.F_SCI_Specific)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As H1)
                MyBase.New(N, Core, PortOwner)
                Me.SetNeedsConjugatedCheck(True)
                Me.SetConjugated(False)
            End Sub
        End Class
        Public Class InputPort_HilfFinished_Data_Update
            Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As H1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputPort_HilfMDM_Maintenance_Commanded
            Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As H1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputPort_HilfMDM_Reboot_Required
            Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As H1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputPort_HilfMDM_Triggered_Reset
            Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As H1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputPort_HilfStatus_Update_Completed
            Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As H1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputOutputPort_SMI_Gen
            Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.EST_SMI_GEN)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As H1)
                MyBase.New(N, Core, PortOwner)
                Me.SetNeedsConjugatedCheck(True)
                Me.SetConjugated(True)
            End Sub
        End Class
    End Class
End Namespace
