' Declares the simulation ports of the Block_6_1 report device and its outgoing links. Six inputs
' receive observations and a connection state. They are bound by the cores that produce them, as
' Block_5's core does for d11in_Observed_Ability_To_Move, not by this class. Bind connects only
' the two-way p3inout port to F_SCI_Gen and the P9out output to Block7_2's P9in. The device thus
' exchanges F_SCI_Specific values in both directions and sends SCI_P_2 values onward.
Imports SySimFWK.Common
Imports SySimFWK
Imports Simulation_Package
Imports SMSupport

Public Class Block_6_1_F_SCI_P_Report_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore


    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim OtherCore As SySimFWK.OSimDeviceCore = Nothing
        ' Clearing old links first keeps repeated calls to Bind from stacking connections.
        UnBind()
        For Each OtherCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.F_SCI_Gen")
            ' BindIOPort is used here instead of BindPort because p3inout is an input-output port,
            ' and both ends carry the same name.
            BindIOPort(OtherCore, "p3inout", "p3inout", ErrList)
        Next

        For Each OtherCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block7_2")
            ' Unlike the two-way link, the names differ here: this core's P9out feeds the peer's
            ' P9in. If no Block7_2 core exists, nothing is bound.
            BindPort(OtherCore, "P9out", "P9in", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' D is declared as F_SCI_P_Report, but every port constructor takes a Block_6_1. D must
    ''' therefore be a Block_6_1 instance for the implicit conversions below to succeed.
    ''' </summary>
    Sub New(ByVal N As String, ByVal D As Simulation_Package.F_SCI_P_Report)
        MyBase.New(D, N)
        Me.SetStudioId("eef97251-88d9-4c36-bcd5-c14b91a48c9a")
        Dim P As Object = New InputPort_d11in_Observed_Ability_To_Move("d11in_Observed_Ability_To_Move", Me, D)
        P.SetStudioId("bc0e0cf7-a4b8-4fe0-83cd-fa0b8e5d9225")
        P = New InputPort_d13in_Observed_Movement_Failed("d13in_Observed_Movement_Failed", Me, D)
        P.SetStudioId("64fc24bc-2d9a-4bba-9c77-03da7feaba6d")
        P = New InputPort_d14in_Observed_Point_Position("d14in_Observed_Point_Position", Me, D)
        P.SetStudioId("6cd3b33f-f741-4fca-98a9-cdd8a09c823a")
        P = New InputPort_D15in_Con_Observe_Ability_To_Move("D15in_Con_Observe_Ability_To_Move", Me, D)
        P.SetStudioId("ef994faa-8858-4142-93d7-70ea694f652f")
        P = New InputPort_d17in_Observed_Degraded_Point_Position("d17in_Observed_Degraded_Point_Position", Me, D)
        P.SetStudioId("608750e4-e24f-4d7d-835f-9047f73b06ec")
        P = New InputPort_d50in_PDI_Connection_State("d50in_PDI_Connection_State", Me, D)
        P.SetStudioId("28e76f32-0dfd-4447-97b0-21d65b12cc63")
        ' This is the only port here that carries data in both directions; its conjugation flags
        ' are set inside its own constructor.
        P = New InputOutputPort_p3inout("p3inout", Me, D)
        P.SetStudioId("173c1c22-131a-4cb5-aeee-a73978fc0544")
        P = New OutputPort_P9out("P9out", Me, D)
        P.SetStudioId("88960ef3-e00a-45e9-841e-4df01b2e822e")
    End Sub

    Public Class InputPort_d11in_Observed_Ability_To_Move
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block_6_1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d13in_Observed_Movement_Failed
        Inherits SySimFWK.OInputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block_6_1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d14in_Observed_Point_Position
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block_6_1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D15in_Con_Observe_Ability_To_Move
        Inherits SySimFWK.OInputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block_6_1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d17in_Observed_Degraded_Point_Position
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block_6_1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_d50in_PDI_Connection_State
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block_6_1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputOutputPort_p3inout
        Inherits SySimFWK.OInputOutputPort(Of F_SCI_Specific)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block_6_1)
            MyBase.New(N, Core, PortOwner)
            ' Both flags are set at construction, so they are already in place when Bind later
            ' calls BindIOPort. This end is marked not conjugated, and the framework's conjugation
            ' check is requested for it.
            Me.SetNeedsConjugatedCheck(True)
            Me.SetConjugated(False)
        End Sub
    End Class

    ''' <summary>
    ''' Carries SCI_P_2 values out to Block7_2's P9in through the BindPort call in Bind.
    ''' </summary>
    Public Class OutputPort_P9out
        Inherits SySimFWK.OOutputPort(Of SCI_P_2)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block_6_1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class


End Class
