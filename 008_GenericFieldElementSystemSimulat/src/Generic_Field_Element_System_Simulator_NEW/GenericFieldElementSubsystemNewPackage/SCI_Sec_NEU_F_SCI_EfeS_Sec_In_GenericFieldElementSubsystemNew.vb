' Defines the simulation core behind SCI_Sec_NEU. Its constructor registers thirteen typed ports,
' each a small nested class that fixes the port's value type and owner type. Bind wires the
' outgoing and bidirectional ports to other cores found by name. The input ports D3in, D4in, T5in,
' T10in, T20in, T21in and T22in are not bound here; a source core binds into them, as the text-box
' core does for D3in_Con_PDI_Version. SCI_Sec_NEU.GetSimCore uses the port names given to the
' constructors as keys to fetch the ports, so renaming one means changing both places.
Imports SySimFWK
Imports EULYNX_Profile
Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class SCI_Sec_NEU_F_SCI_EfeS_Sec_In_GenericFieldElementSubsystemNew
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        UnBind()
        ' Each loop binds to every core registered under the name. A name with no registered core
        ' makes no BindPort call, leaving the port unbound.
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_D50X")
            ' Output ports bind to the "inp" input of each destination, so every destination core
            ' named here must expose a port of that name.
            Me.BindPort(DestCore, "d50out_PDI_Connection_State", "inp", ErrList)
        Next
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_d60out_X")
            Me.BindPort(DestCore, "d60out_PDI_Close_Reason", "inp", ErrList)
        Next
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Prim_Neu")
            ' Bidirectional ports use BindIOPort. P1inout and p2inout meet ports of the same name,
            ' while p3inout meets F_Specific on the Hilfe1 core.
            Me.BindIOPort(DestCore, "P1inout", "P1inout", ErrList)
        Next
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.ESTNEU1")
            Me.BindIOPort(DestCore, "p2inout", "p2inout", ErrList)
        Next
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.Hilfe1")
            Me.BindIOPort(DestCore, "p3inout", "F_Specific", ErrList)
        Next
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_T12X")
            Me.BindPort(DestCore, "T12out_Terminate_SCP_Connection", "inp", ErrList)
        Next
    End Sub


    Public Sub New(ByVal N As String, ByVal D As F_SCI_EfeS_Sec)
        MyBase.New(D, N)

        SetStudioId("39770575-b15b-4f87-95d9-11b7c4971ef1")

        ' P is typed Object, so each SetStudioId call is resolved at run time against whichever
        ' port object P currently holds.
        Dim P As Object = New InputPort_D3in_Con_PDI_Version("D3in_Con_PDI_Version", Me, D)
        P.SetStudioId("f0a5420d-8075-46ea-903c-ee9530a4a08c")

        P = New InputPort_D4in_Con_Checksum_Data("D4in_Con_Checksum_Data", Me, D)
        P.SetStudioId("e90dddb7-5867-4959-bea9-dd12a93150cc")

        P = New OutputPort_d50out_PDI_Connection_State("d50out_PDI_Connection_State", Me, D)
        P.SetStudioId("dffde7c3-df0f-4747-9b05-4dc24d2a7505")

        P = New OutputPort_d60out_PDI_Close_Reason("d60out_PDI_Close_Reason", Me, D)
        P.SetStudioId("9c0eba2e-b6a5-4f9e-bdec-16a0cb40ddb5")

        P = New InputOutputPort_P1inout("P1inout", Me, D)
        P.SetStudioId("acf8d29f-cea0-4be2-b2d4-82a02543665a")

        P = New InputOutputPort_p2inout("p2inout", Me, D)
        P.SetStudioId("42eb8763-d09d-4693-904f-bd6a4181ae37")

        P = New InputOutputPort_p3inout("p3inout", Me, D)
        P.SetStudioId("db4da86e-bf2a-4641-ad43-8dfb7d216d3c")

        P = New InputPort_T10in_SCP_Connection_Terminated("T10in_SCP_Connection_Terminated", Me, D)
        P.SetStudioId("bb18021d-8487-4fa6-9b0c-7f3c4a7e0450")

        P = New OutputPort_T12out_Terminate_SCP_Connection("T12out_Terminate_SCP_Connection", Me, D)
        P.SetStudioId("ae4c6752-7ea0-41c2-9773-c554b2cce33f")

        P = New InputPort_T20in_Protocol_Error("T20in_Protocol_Error", Me, D)
        P.SetStudioId("f8e03746-6825-4aa8-bfd1-e64824d47918")

        P = New InputPort_T21in_Formal_Telegram_Error("T21in_Formal_Telegram_Error", Me, D)
        P.SetStudioId("ef63e23e-72ad-4970-ab92-8c90727f02a0")

        P = New InputPort_T22in_Content_Telegram_Error("T22in_Content_Telegram_Error", Me, D)
        P.SetStudioId("ac5bc083-e1bb-4e96-95b9-3b9b10df0430")

        P = New InputPort_T5in_SCP_Connection_Established("T5in_SCP_Connection_Established", Me, D)
        P.SetStudioId("f1404fd3-721e-472e-86dd-0d2d9c122d9d")

    End Sub

    ''' <summary>
    ''' The D ports carry strings, while the T ports carry pulse types.
    ''' </summary>
    Public Class InputPort_D3in_Con_PDI_Version
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_Sec_NEU)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D4in_Con_Checksum_Data
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_Sec_NEU)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' In Bind, this string output is bound to the "inp" port of SCI_D50X cores.
    ''' </summary>
    Public Class OutputPort_d50out_PDI_Connection_State
        Inherits OOutputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_Sec_NEU)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_d60out_PDI_Close_Reason
        Inherits OOutputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_Sec_NEU)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' Carries SCI_GEN signals. With the check enabled and conjugated set to False, this end is the
    ''' non-conjugated side; Bind pairs it with P1inout on the SCI_Prim_Neu core.
    ''' </summary>
    Public Class InputOutputPort_P1inout
        Inherits OInputOutputPort(Of SCI_GEN)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_Sec_NEU)
            MyBase.New(N, Core, PortOwner)
            SetNeedsConjugatedCheck(True)
            SetConjugated(False)
        End Sub
    End Class

    Public Class InputOutputPort_p2inout
        Inherits OInputOutputPort(Of EST_SCI_GEN)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_Sec_NEU)
            MyBase.New(N, Core, PortOwner)
            SetNeedsConjugatedCheck(True)
            SetConjugated(False)
        End Sub
    End Class

    ''' <summary>
    ''' Unlike P1inout and p2inout, this port is marked conjugated; it carries F_SCI_Specific
    ''' signals to the F_Specific port on Hilfe1.
    ''' </summary>
    Public Class InputOutputPort_p3inout
        Inherits OInputOutputPort(Of F_SCI_Specific)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_Sec_NEU)
            MyBase.New(N, Core, PortOwner)
            SetNeedsConjugatedCheck(True)
            SetConjugated(True)
        End Sub
    End Class

    ''' <summary>
    ''' Pulse-type input. The other T ports follow the same pattern, and T12out is the one pulse
    ''' output in this core.
    ''' </summary>
    Public Class InputPort_T10in_SCP_Connection_Terminated
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_Sec_NEU)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class OutputPort_T12out_Terminate_SCP_Connection
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_Sec_NEU)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T20in_Protocol_Error
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_Sec_NEU)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T21in_Formal_Telegram_Error
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_Sec_NEU)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T22in_Content_Telegram_Error
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_Sec_NEU)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_T5in_SCP_Connection_Established
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_Sec_NEU)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
