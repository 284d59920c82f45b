' Defines the device core for S1Gen: it owns the device's typed ports and connects its outgoing
' ports to other cores found by name. The constructor creates one port object per port, each under
' the exact name S1Gen.GetSimCore later uses to look it up, and tags the core and every port with
' a studio identifier. Bind runs separately. It first calls UnBind, then, for each destination
' name, binds one of this core's output ports, or its in/out port, to a named port on every core
' the master returns for that name. The nested classes fix each port's value type; only the in/out
' port adds settings beyond its base constructor.
Imports SySimFWK


Namespace Simulator_TDS.SubS_TDSPackage
Public Class S1Gen_S_SCI_EfeS_Prim_In_SubS_TDS
Inherits OSimDeviceCore
   
    ''' <summary>
    ''' Every BindPort or BindIOPort call receives ErrList, so binding results for all connections
    ''' go to the caller's list. Only output ports and the in/out port are bound in this method;
    ''' none of the input ports is bound here.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        ' UnBind runs before any binding, so each pass starts from whatever state UnBind leaves
        ' rather than adding to the previous pass.
        UnBind()
                  
        ' GetAllSimCoreNamed may return several cores; each one is bound, and an empty result
        ' leaves this port with no connection to that name.
        For Each DestCore As OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.Gen_d50")
            BindPort(DestCore, "d50out_PDI_Connection_State", "inp", ErrList)
        Next
        
        ' The same output is bound a second time here, so one PDI connection state value fans out
        ' to both the Gen_d50 input and the S1 input named d50_PDI_Connection_State.
        For Each DestCore As OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1")
            BindPort(DestCore, "d50out_PDI_Connection_State", "d50_PDI_Connection_State", ErrList)
        Next
        
        For Each DestCore As OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.Gen_D60")
            BindPort(DestCore, "d60out_PDI_Close_Reason", "inp", ErrList)
        Next
        
        ' The in/out port goes through BindIOPort rather than BindPort and pairs with a port of
        ' the same name on each F1gen core.
        For Each DestCore As OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1gen")
            BindIOPort(DestCore, "P1inout", "P1inout", ErrList)
        Next
        
        For Each DestCore As OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.Gen_T12")
            BindPort(DestCore, "T12out_Terminate_SCP_Connection", "inp", ErrList)
        Next
        
        For Each DestCore As OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.Gen_T46")
            BindPort(DestCore, "T46out_Con_Other_PDI_Version_Request", "inp", ErrList)
        Next
        
        ' The last binding follows the same pattern: the T6 output goes to the port named inp on
        ' each Gen_T6 core.
        For Each DestCore As OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.Gen_T6")
            BindPort(DestCore, "T6out_Establish_SCP_Connection", "inp", ErrList)
        Next
        
    End Sub
    
    
    ''' <summary>
    ''' N is the core name and D is the owning device. Every port below casts D to S1Gen, so passing
    ''' any other S_SCI_EfeS_Prim makes CType throw InvalidCastException before any port is created.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As Simulation_Package.S_SCI_EfeS_Prim)
        ' The base constructor takes the device first and the name second, the reverse of this
        ' constructor's parameter order.
        MyBase.New(D, N)
       ' Tags the core with a fixed studio identifier; each port gets its own identifier below.
       Me.SetStudioId("00d14b59-17c7-4222-9078-fef0a0fdf7b3")
    
        ' P0 is typed Object, so each SetStudioId call is resolved at run time. Each port's name
        ' string is the key that S1Gen.GetSimCore passes to GetInPorts or GetOutPorts, so the two
        ' spellings must stay identical.
        Dim P0 As Object = New InputPort_D2in_Con_tmax_PDI_Connection("D2in_Con_tmax_PDI_Connection", Me, CType(D,S1Gen))
        P0.SetStudioId("386af7d0-07e2-4dad-8df8-979ed9ace4a0")

        P0 = New InputPort_D39in_Con_Last_PDI_Version("D39in_Con_Last_PDI_Version", Me, CType(D,S1Gen))
        P0.SetStudioId("46a8278d-18d1-4d65-a869-c6b0b283f1e7")

        P0 = New InputPort_D3in_Con_PDI_Version("D3in_Con_PDI_Version", Me, CType(D,S1Gen))
        P0.SetStudioId("2791b0c2-5d7c-4b71-a5bd-b90efd1a64f8")

        P0 = New InputPort_D4in_Con_Checksum_Data("D4in_Con_Checksum_Data", Me, CType(D,S1Gen))
        P0.SetStudioId("26a3153c-b36c-4e45-ab93-013c6b2b834d")

        P0 = New OutputPort_d50out_PDI_Connection_State("d50out_PDI_Connection_State", Me, CType(D,S1Gen))
        P0.SetStudioId("a6e6ffe2-ee32-46cf-9355-7d2c92c1c1a6")

        P0 = New OutputPort_d60out_PDI_Close_Reason("d60out_PDI_Close_Reason", Me, CType(D,S1Gen))
        P0.SetStudioId("8accacaa-7065-4410-8c2f-5450ce32283e")

        ' The in/out port is created like the others; its conjugation settings come from its own
        ' constructor.
        P0 = New InputOutputPort_P1inout("P1inout", Me, CType(D,S1Gen))
        P0.SetStudioId("424394da-3466-4180-b328-93be85f20342")

        P0 = New InputPort_T10in_SCP_Connection_Terminated("T10in_SCP_Connection_Terminated", Me, CType(D,S1Gen))
        P0.SetStudioId("d6f52f43-a0cc-4082-bf2b-bc04c1e60438")

        P0 = New OutputPort_T12out_Terminate_SCP_Connection("T12out_Terminate_SCP_Connection", Me, CType(D,S1Gen))
        P0.SetStudioId("9c1425fa-8b60-4561-92fa-1d340f5a8b79")

        P0 = New InputPort_T20in_Protocol_Error("T20in_Protocol_Error", Me, CType(D,S1Gen))
        P0.SetStudioId("0c7a49c7-30d6-4a92-98d0-d02ff469b999")

        P0 = New InputPort_T21in_Formal_Telegram_Error("T21in_Formal_Telegram_Error", Me, CType(D,S1Gen))
        P0.SetStudioId("d6713491-6d01-4769-8318-31f384124c88")

        P0 = New InputPort_T22in_Content_Telegram_Error("T22in_Content_Telegram_Error", Me, CType(D,S1Gen))
        P0.SetStudioId("50e4bf36-3b93-4a50-836b-304f9f82d457")

        P0 = New InputPort_T44in_Initiate_Maintenance("T44in_Initiate_Maintenance", Me, CType(D,S1Gen))
        P0.SetStudioId("b44fe500-4714-4636-95d7-6f1ae91c6fa3")

        P0 = New InputPort_T45in_Reset_Severe_Error("T45in_Reset_Severe_Error", Me, CType(D,S1Gen))
        P0.SetStudioId("62e415ca-8f7b-4125-be5d-ad82463656e7")

        P0 = New OutputPort_T46out_Con_Other_PDI_Version_Request("T46out_Con_Other_PDI_Version_Request", Me, CType(D,S1Gen))
        P0.SetStudioId("278aa3db-f87a-42dd-baff-27f0dad07834")

        P0 = New InputPort_T47in_Con_Other_PDI_Version_Available("T47in_Con_Other_PDI_Version_Available", Me, CType(D,S1Gen))
        P0.SetStudioId("29eca835-7acc-437a-ad0c-2ba1f1d36e7c")

        P0 = New InputPort_T48in_Disable_Or_Disconnect_PDI_EfeS("T48in_Disable_Or_Disconnect_PDI_EfeS", Me, CType(D,S1Gen))
        P0.SetStudioId("8c29666b-6c76-430b-9f9d-7169ed14ce66")

        P0 = New InputPort_T49in_Enable_Or_Connect_PDI_EfeS("T49in_Enable_Or_Connect_PDI_EfeS", Me, CType(D,S1Gen))
        P0.SetStudioId("f9d829ec-6ba3-4b5d-980a-f036fdd3ca0c")

        P0 = New InputPort_T5in_SCP_Connection_Established("T5in_SCP_Connection_Established", Me, CType(D,S1Gen))
        P0.SetStudioId("5133e521-1db6-4936-85b5-4599ecea0cd7")

        ' The last port created; together with the lines above, each port field that
        ' S1Gen.GetSimCore fills has a matching port made here.
        P0 = New OutputPort_T6out_Establish_SCP_Connection("T6out_Establish_SCP_Connection", Me, CType(D,S1Gen))
        P0.SetStudioId("72cb736b-faae-460d-ba06-770540e9be4b")

    End Sub

    'Input Ports
    Public Class InputPort_D2in_Con_tmax_PDI_Connection
        Inherits OInputPort (Of Integer)
        ''' <summary>
        ''' Each nested port class only forwards name, core and owner to its base. The generic
        ''' argument it inherits sets the port's value type, which must match the cast in
        ''' S1Gen.GetSimCore.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
   
    End Class

    Public Class InputPort_D39in_Con_Last_PDI_Version
        Inherits OInputPort (Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
   
    End Class

    Public Class InputPort_D3in_Con_PDI_Version
        Inherits OInputPort (Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
   
    End Class

    Public Class InputPort_D4in_Con_Checksum_Data
        Inherits OInputPort (Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
   
    End Class

    ''' <summary>
    ''' The T-prefixed input ports carry PulsedIn values, unlike the D-prefixed inputs, which carry
    ''' Integer, Boolean or String.
    ''' </summary>
    Public Class InputPort_T10in_SCP_Connection_Terminated
        Inherits OInputPort (Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
   
    End Class

    Public Class InputPort_T20in_Protocol_Error
        Inherits OInputPort (Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
   
    End Class

    Public Class InputPort_T21in_Formal_Telegram_Error
        Inherits OInputPort (Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
   
    End Class

    Public Class InputPort_T22in_Content_Telegram_Error
        Inherits OInputPort (Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
   
    End Class

    Public Class InputPort_T44in_Initiate_Maintenance
        Inherits OInputPort (Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
   
    End Class

    Public Class InputPort_T45in_Reset_Severe_Error
        Inherits OInputPort (Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
   
    End Class

    Public Class InputPort_T47in_Con_Other_PDI_Version_Available
        Inherits OInputPort (Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
   
    End Class

    Public Class InputPort_T48in_Disable_Or_Disconnect_PDI_EfeS
        Inherits OInputPort (Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
   
    End Class

    Public Class InputPort_T49in_Enable_Or_Connect_PDI_EfeS
        Inherits OInputPort (Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
   
    End Class

    Public Class InputPort_T5in_SCP_Connection_Established
        Inherits OInputPort (Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
   
    End Class

    
    'Output Ports
    Public Class OutputPort_d50out_PDI_Connection_State
        Inherits OOutputPort (Of String)
        ''' <summary>
        ''' Output ports follow the same pattern. The two d-prefixed outputs carry String, and the
        ''' three T-prefixed outputs carry PulsedOut.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

    Public Class OutputPort_d60out_PDI_Close_Reason
        Inherits OOutputPort (Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

    Public Class OutputPort_T12out_Terminate_SCP_Connection
        Inherits OOutputPort (Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

    Public Class OutputPort_T46out_Con_Other_PDI_Version_Request
        Inherits OOutputPort (Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

    Public Class OutputPort_T6out_Establish_SCP_Connection
        Inherits OOutputPort (Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class


    'OInoutPort Ports
    Public Class InputOutputPort_P1inout
        Inherits OInputOutputPort(Of Simulation_Package.SCI_GEN)
        ''' <summary>
        ''' The only nested port class that adds settings beyond its base constructor.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S1Gen)
            MyBase.New(N, Core, PortOwner)
            ' Marks the port for a conjugation check and sets it as conjugated, before Bind pairs
            ' it through BindIOPort with the same-named port on F1gen cores.
            SetNeedsConjugatedCheck(True)
            SetConjugated(True)
        End Sub

    End Class


End Class
End Namespace
