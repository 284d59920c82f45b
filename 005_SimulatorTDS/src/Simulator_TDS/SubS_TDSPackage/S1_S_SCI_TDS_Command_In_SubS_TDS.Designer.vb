Namespace Simulator_TDS.SubS_TDSPackage
    Public Class S1_S_SCI_TDS_Command_In_SubS_TDS
        Inherits SySimFWK.OSimDeviceCore

Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
	Dim Coupl_Device As SySimFWK.OSimDeviceCore = Nothing
	UnBind()
	
	For Each Coupl_Device In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F2")
	    BindPort(Coupl_Device, "P1out", "P1in", ErrList)
	Next
	
End Sub


        Public Sub New(N As String, D As Simulation_Package.S_SCI_TDS_Command)
            MyBase.New(D, N)
            'BaseId
            Me.SetStudioId("d963f287-3d85-4a67-822f-e181095e1889")

            Dim PI_d50_PDI_Connection_State As Object
            PI_d50_PDI_Connection_State = New InputPort_d50_PDI_Connection_State("d50_PDI_Connection_State", Me, D)
            PI_d50_PDI_Connection_State.SetStudioId("ef34bc5f-537b-4887-9c56-267b4a47b685")
            Dim PI_d70in_Mode_Of_FC As Object
            PI_d70in_Mode_Of_FC = New InputPort_d70in_Mode_Of_FC("d70in_Mode_Of_FC", Me, D)
            PI_d70in_Mode_Of_FC.SetStudioId("caa4bc21-bef5-457b-9d9e-b5ee30d94e54")
            Dim PO_P1out As Object
            PO_P1out = New OutputPort_P1out("P1out", Me, D)
            PO_P1out.SetStudioId("bb4f17fc-e341-46ee-b318-cc1639cebbe0")
            Dim PI_t70in_FC As Object
            PI_t70in_FC = New InputPort_t70in_FC("t70in_FC", Me, D)
            PI_t70in_FC.SetStudioId("08c4d603-d4f6-42e6-b3a1-1a0b017da326")
            Dim PI_t72in_Update_Filling_Level As Object
            PI_t72in_Update_Filling_Level = New InputPort_t72in_Update_Filling_Level("t72in_Update_Filling_Level", Me, D)
            PI_t72in_Update_Filling_Level.SetStudioId("433b95c0-6513-4924-a4e9-aa479c0ae78b")
            Dim PI_t73in_Cancel As Object
            PI_t73in_Cancel = New InputPort_t73in_Cancel("t73in_Cancel", Me, D)
            PI_t73in_Cancel.SetStudioId("df84eb54-6533-4a1b-851a-caf714f813db")
            Dim PI_t74in_DRFC As Object
            PI_t74in_DRFC = New InputPort_t74in_DRFC("t74in_DRFC", Me, D)
            PI_t74in_DRFC.SetStudioId("7d16d2a3-597a-49aa-94e8-c7916550c460")
        End Sub
        Public Class InputPort_d50_PDI_Connection_State
            Inherits SySimFWK.OInputPort(Of String)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputPort_d70in_Mode_Of_FC
            Inherits SySimFWK.OInputPort(Of String)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class OutputPort_P1out
            Inherits SySimFWK.OOutputPort(Of Simulation_Package.SCI_TDS_Command_TVPS)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputPort_t70in_FC
            Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputPort_t72in_Update_Filling_Level
            Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputPort_t73in_Cancel
            Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Public Class InputPort_t74in_DRFC
            Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class
End Namespace
