Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage

Public Class S1Gen_S_SCI_EfeS_Prim_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim C As OSimDeviceCore = Nothing

        UnBind()


        For Each C In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.Gen_d50")
            BindPort(C, "d50out_PDI_Connection_State", "inp", ErrList)
        Next C
        '--> D2in_Con_tmax_PDI_Connection	S1Gen	386af7d0-07e2-4dad-8df8-979ed9ace4a0	in (0x2)
        '--> D39in_Con_Last_PDI_Version	S1Gen	46a8278d-18d1-4d65-a869-c6b0b283f1e7	in (0x2)
        '--> D3in_Con_PDI_Version	S1Gen	2791b0c2-5d7c-4b71-a5bd-b90efd1a64f8	in (0x2)
        '--> D4in_Con_Checksum_Data	S1Gen	26a3153c-b36c-4e45-ab93-013c6b2b834d	in (0x2)

        For Each C In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.S1")
            BindPort(C, "d50out_PDI_Connection_State", "d50_PDI_Connection_State", ErrList)
        Next C
        '<--	d60out_PDI_Close_Reason	S1Gen	8accacaa-7065-4410-8c2f-5450ce32283e	out (0x1)

        For Each C In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.Gen_D60")
            BindPort(C, "d60out_PDI_Close_Reason", "inp", ErrList)
        Next C

        'P1inout	S1Gen	424394da-3466-4180-b328-93be85f20342	inout (0x5)
        For Each C In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1gen")
            BindIOPort(C, "P1inout", "P1inout", ErrList)
        Next C

        For Each C In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.Gen_T12")
            BindPort(C, "T12out_Terminate_SCP_Connection", "inp", ErrList)
        Next C

        For Each C In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.Gen_T46")
            BindPort(C, "T46out_Con_Other_PDI_Version_Request", "inp", ErrList)
        Next C

        For Each C In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.Gen_T6")
            BindPort(C, "T6out_Establish_SCP_Connection", "inp", ErrList)
        Next C
        'T10in_SCP_Connection_Terminated	S1Gen	d6f52f43-a0cc-4082-bf2b-bc04c1e60438	in (0x2)
        'T20in_Protocol_Error	S1Gen	0c7a49c7-30d6-4a92-98d0-d02ff469b999	in (0x2)
        'T21in_Formal_Telegram_Error	S1Gen	d6713491-6d01-4769-8318-31f384124c88	in (0x2)
        'T22in_Content_Telegram_Error	S1Gen	50e4bf36-3b93-4a50-836b-304f9f82d457	in (0x2)
        'T44in_Initiate_Maintenance	S1Gen	b44fe500-4714-4636-95d7-6f1ae91c6fa3	in (0x2)
        'T45in_Reset_Severe_Error	S1Gen	62e415ca-8f7b-4125-be5d-ad82463656e7	in (0x2)
        'T47in_Con_Other_PDI_Version_Available	S1Gen	29eca835-7acc-437a-ad0c-2ba1f1d36e7c	in (0x2)
        'T48in_Disable_Or_Disconnect_PDI_EfeS	S1Gen	8c29666b-6c76-430b-9f9d-7169ed14ce66	in (0x2)
        'T49in_Enable_Or_Connect_PDI_EfeS	S1Gen	f9d829ec-6ba3-4b5d-980a-f036fdd3ca0c	in (0x2)
        'T5in_SCP_Connection_Established	S1Gen	5133e521-1db6-4936-85b5-4599ecea0cd7	in (0x2)
        'T6out_Establish_SCP_Connection	S1Gen	72cb736b-faae-460d-ba06-770540e9be4b	out (0x1)
        'T46out_Con_Other_PDI_Version_Request	S1Gen	278aa3db-f87a-42dd-baff-27f0dad07834	out (0x1)
        'T12out_Terminate_SCP_Connection	S1Gen	9c1425fa-8b60-4561-92fa-1d340f5a8b79	out (0x1)
    End Sub

    Public Sub New(N As String, D As Simulation_Package.S_SCI_EfeS_Prim)
        MyBase.New(D, N)
        SetStudioId("00d14b59-17c7-4222-9078-fef0a0fdf7b3")
        Call CObj(New InputPort_D2in_Con_tmax_PDI_Connection("D2in_Con_tmax_PDI_Connection", Me, D)).SetStudioId("386af7d0-07e2-4dad-8df8-979ed9ace4a0")
        Call CObj(New InputPort_D39in_Con_Last_PDI_Version("D39in_Con_Last_PDI_Version", Me, D)).SetStudioId("46a8278d-18d1-4d65-a869-c6b0b283f1e7")
        Call CObj(New InputPort_D3in_Con_PDI_Version("D3in_Con_PDI_Version", Me, D)).SetStudioId("2791b0c2-5d7c-4b71-a5bd-b90efd1a64f8")
        Call CObj(New InputPort_D4in_Con_Checksum_Data("D4in_Con_Checksum_Data", Me, D)).SetStudioId("26a3153c-b36c-4e45-ab93-013c6b2b834d")
        Call CObj(New OutputPort_d50out_PDI_Connection_State("d50out_PDI_Connection_State", Me, D)).SetStudioId("a6e6ffe2-ee32-46cf-9355-7d2c92c1c1a6")
        Call CObj(New OutputPort_d60out_PDI_Close_Reason("d60out_PDI_Close_Reason", Me, D)).SetStudioId("8accacaa-7065-4410-8c2f-5450ce32283e")
        Call CObj(New InputOutputPort_P1inout("P1inout", Me, D)).SetStudioId("424394da-3466-4180-b328-93be85f20342")
        Call CObj(New InputPort_T10in_SCP_Connection_Terminated("T10in_SCP_Connection_Terminated", Me, D)).SetStudioId("d6f52f43-a0cc-4082-bf2b-bc04c1e60438")
        Call CObj(New OutputPort_T12out_Terminate_SCP_Connection("T12out_Terminate_SCP_Connection", Me, D)).SetStudioId("9c1425fa-8b60-4561-92fa-1d340f5a8b79")
        Call CObj(New InputPort_T20in_Protocol_Error("T20in_Protocol_Error", Me, D)).SetStudioId("0c7a49c7-30d6-4a92-98d0-d02ff469b999")
        Call CObj(New InputPort_T21in_Formal_Telegram_Error("T21in_Formal_Telegram_Error", Me, D)).SetStudioId("d6713491-6d01-4769-8318-31f384124c88")
        Call CObj(New InputPort_T22in_Content_Telegram_Error("T22in_Content_Telegram_Error", Me, D)).SetStudioId("50e4bf36-3b93-4a50-836b-304f9f82d457")
        Call CObj(New InputPort_T44in_Initiate_Maintenance("T44in_Initiate_Maintenance", Me, D)).SetStudioId("b44fe500-4714-4636-95d7-6f1ae91c6fa3")
        Call CObj(New InputPort_T45in_Reset_Severe_Error("T45in_Reset_Severe_Error", Me, D)).SetStudioId("62e415ca-8f7b-4125-be5d-ad82463656e7")
        Call CObj(New OutputPort_T46out_Con_Other_PDI_Version_Request("T46out_Con_Other_PDI_Version_Request", Me, D)).SetStudioId("278aa3db-f87a-42dd-baff-27f0dad07834")
        Call CObj(New InputPort_T47in_Con_Other_PDI_Version_Available("T47in_Con_Other_PDI_Version_Available", Me, D)).SetStudioId("29eca835-7acc-437a-ad0c-2ba1f1d36e7c")
        Call CObj(New InputPort_T48in_Disable_Or_Disconnect_PDI_EfeS("T48in_Disable_Or_Disconnect_PDI_EfeS", Me, D)).SetStudioId("8c29666b-6c76-430b-9f9d-7169ed14ce66")
        Call CObj(New InputPort_T49in_Enable_Or_Connect_PDI_EfeS("T49in_Enable_Or_Connect_PDI_EfeS", Me, D)).SetStudioId("f9d829ec-6ba3-4b5d-980a-f036fdd3ca0c")
        Call CObj(New InputPort_T5in_SCP_Connection_Established("T5in_SCP_Connection_Established", Me, D)).SetStudioId("5133e521-1db6-4936-85b5-4599ecea0cd7")
        Call CObj(New OutputPort_T6out_Establish_SCP_Connection("T6out_Establish_SCP_Connection", Me, D)).SetStudioId("72cb736b-faae-460d-ba06-770540e9be4b")
    End Sub

    Public Class InputPort_D2in_Con_tmax_PDI_Connection
        Inherits OInputPort(Of Integer)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D39in_Con_Last_PDI_Version
        Inherits OInputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D3in_Con_PDI_Version
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D4in_Con_Checksum_Data
        Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_d50out_PDI_Connection_State
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_d60out_PDI_Close_Reason
        Inherits OOutputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputOutputPort_P1inout
        Inherits OInputOutputPort(Of Simulation_Package.SCI_GEN)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
            SetNeedsConjugatedCheck(True)
            SetConjugated(True)
        End Sub
    End Class

    Public Class InputPort_T10in_SCP_Connection_Terminated
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_T12out_Terminate_SCP_Connection
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T20in_Protocol_Error
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T21in_Formal_Telegram_Error
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T22in_Content_Telegram_Error
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T44in_Initiate_Maintenance
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T45in_Reset_Severe_Error
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_T46out_Con_Other_PDI_Version_Request
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T47in_Con_Other_PDI_Version_Available
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T48in_Disable_Or_Disconnect_PDI_EfeS
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T49in_Enable_Or_Connect_PDI_EfeS
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T5in_SCP_Connection_Established
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_T6out_Establish_SCP_Connection
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
