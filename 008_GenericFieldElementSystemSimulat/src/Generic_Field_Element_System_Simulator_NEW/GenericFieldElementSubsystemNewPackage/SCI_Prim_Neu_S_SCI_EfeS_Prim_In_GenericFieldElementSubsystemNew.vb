Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
''' <summary>
''' Core for SCI_Prim_Neu, the interlocking side of the PDI. Its constructor creates the ports that
''' SCI_Prim_Neu.GetSimCore fetches by name; Bind joins the outputs to their display cores and
''' P1inout to SCI_Sec_NEU. The input ports are bound from the side of the input controls.
''' </summary>
Public Class SCI_Prim_Neu_S_SCI_EfeS_Prim_In_GenericFieldElementSubsystemNew
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        UnBind()
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.PrimS_SCI_D50X")
            BindPort(DestCore, "d50out_PDI_Connection_State", "inp", ErrList)
        Next
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.PrimD60out_PDI_Impermissible_Reason")
            BindPort(DestCore, "d60out_PDI_Close_Reason", "inp", ErrList)
        Next
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.PrimS_SCI_T6X")
            BindPort(DestCore, "T6out_Establish_SCP_Connection", "inp", ErrList)
        Next
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.PrimS_SCI_T12X")
            BindPort(DestCore, "T12out_Terminate_SCP_Connection", "inp", ErrList)
        Next
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.PrimT46out_Con_Other_PDI_Version_Request")
            BindPort(DestCore, "T46out_Con_Other_PDI_Version_Request", "inp", ErrList)
        Next
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Sec_NEU")
            BindIOPort(DestCore, "P1inout", "P1inout", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' The ports are owned by D, so messages arriving on P1inout go to D's queue. The state log keys
    ''' its columns by the studio id set here.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As S_SCI_EfeS_Prim)
        MyBase.New(D, N)
        SetStudioId("598e6fe5-182e-487d-a488-c9fd515cddb2")

        Dim P As Object
        P = New OInputPort(Of Integer)("D2in_Con_tmax_PDI_Connection", Me, D)
        P = New OInputPort(Of Boolean)("D39in_Con_Last_PDI_Version", Me, D)
        P = New OInputPort(Of String)("D3in_Con_PDI_Version", Me, D)
        P = New OInputPort(Of String)("D4in_Con_Checksum_Data", Me, D)
        P = New OOutputPort(Of String)("d50out_PDI_Connection_State", Me, D)
        P = New OOutputPort(Of String)("d60out_PDI_Close_Reason", Me, D)
        P = New InputOutputPort_P1inout("P1inout", Me, D)
        For Each PulsedInName As String In {"T10in_SCP_Connection_Terminated", "T20in_Protocol_Error", "T21in_Formal_Telegram_Error",
                                            "T22in_Content_Telegram_Error", "T44in_Initiate_Maintenance", "T45in_Reset_Severe_Error",
                                            "T47in_Con_Other_PDI_Version_Available", "T48in_Disable_Or_Disconnect_PDI_EfeS",
                                            "T49in_Enable_Or_Connect_PDI_EfeS", "T5in_SCP_Connection_Established"}
            P = New OInputPort(Of PulsedIn)(PulsedInName, Me, D)
        Next
        For Each PulsedOutName As String In {"T12out_Terminate_SCP_Connection", "T46out_Con_Other_PDI_Version_Request", "T6out_Establish_SCP_Connection"}
            P = New OOutputPort(Of PulsedOut)(PulsedOutName, Me, D)
        Next
    End Sub

    ''' <summary>
    ''' Conjugated, as the P1inout of SCI_Sec_NEU's core is not.
    ''' </summary>
    Public Class InputOutputPort_P1inout
        Inherits OInputOutputPort(Of SCI_GEN)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S_SCI_EfeS_Prim)
            MyBase.New(N, Core, PortOwner)
            SetNeedsConjugatedCheck(True)
            SetConjugated(True)
        End Sub
    End Class

End Class
End Namespace
