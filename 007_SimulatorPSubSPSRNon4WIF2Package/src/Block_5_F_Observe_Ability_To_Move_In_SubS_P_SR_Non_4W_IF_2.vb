' Holds the simulation-side ports of Block_5 and connects its output to the devices that consume
' it. The constructor creates one String output and ten Boolean or String inputs against the
' Block_5 device, each tagged with a fixed studio id. Block_5.GetSimCore later fetches these same
' ports through the core by name. Bind wires the d11out_Observed_Ability_To_Move output to the
' d11in_Observed_Ability_To_Move input of each core named Block2, Block_6_1 or Block_8 in the same
' subsystem. The inputs are not bound here.
Imports SySimFWK.Common
Imports SySimFWK
Imports Simulation_Package
Imports SMSupport

Public Class Block_5_F_Observe_Ability_To_Move_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore


    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim OtherCore As SySimFWK.OSimDeviceCore = Nothing
        ' UnBind runs first to drop any earlier links, so calling Bind again does not leave
        ' duplicate connections.
        UnBind()
        ' GetAllSimCoreNamed may return several cores or none. With two Block2 cores the output is
        ' bound to both; with none, this loop binds nothing and adds nothing to ErrList.
        For Each OtherCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block2")
            ' The first name is this core's output and the second is the peer's input. ErrList is
            ' passed down so that BindPort can collect problems there.
            BindPort(OtherCore, "d11out_Observed_Ability_To_Move", "d11in_Observed_Ability_To_Move", ErrList)
        Next

        ' Block_6_1_F_SCI_P_Report_In_SubS_P_SR_Non_4W_IF_2 declares a matching String input named
        ' d11in_Observed_Ability_To_Move, so this pairing feeds the observation into the report
        ' block.
        For Each OtherCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_6_1")
            BindPort(OtherCore, "d11out_Observed_Ability_To_Move", "d11in_Observed_Ability_To_Move", ErrList)
        Next

        For Each OtherCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_8")
            BindPort(OtherCore, "d11out_Observed_Ability_To_Move", "d11in_Observed_Ability_To_Move", ErrList)
        Next
    End Sub


    Sub New(ByVal N As String, ByVal D As Simulation_Package.F_Observe_Ability_To_Move)
        ' The base constructor takes the device first and the name second, the reverse of this
        ' constructor's parameter order.
        MyBase.New(D, N)
        Me.SetStudioId("c740655f-795a-44f1-9a90-c2948d1db756")
        ' P is typed Object, so the SetStudioId calls are late-bound. Each port receives Me as its
        ' core and D as its owner, and only this local reference is kept; afterwards the ports are
        ' reached through the core by name.
        Dim P As Object = New OutputPort_d11out_Observed_Ability_To_Move("d11out_Observed_Ability_To_Move", Me, D)
        P.SetStudioId("0598d0d9-d5d5-4b82-81ef-9963f79f1b00")
        P = New InputPort_D15in_Con_Observe_Ability_To_Move("D15in_Con_Observe_Ability_To_Move", Me, D)
        P.SetStudioId("22ebcd23-cbaf-41e6-8da6-24d991bd4123")
        P = New InputPort_D26in_Con_PM1n_Crucial_Activation("D26in_Con_PM1n_Crucial_Activation", Me, D)
        P.SetStudioId("3006bf4a-2480-4596-a88b-a87419be8f2b")
        P = New InputPort_D27in_Con_PM2_Non_Crucial_Activation("D27in_Con_PM2_Non_Crucial_Activation", Me, D)
        P.SetStudioId("839bbc72-70ad-4588-9c47-251fac9f1031")
        P = New InputPort_D28in_Con_PM2n_Non_Crucial_Activation("D28in_Con_PM2n_Non_Crucial_Activation", Me, D)
        P.SetStudioId("6ec892a1-bbce-4a04-87d3-5b83c2d28092")
        P = New InputPort_D29in_Ability_To_Move_PM1_Crucial("D29in_Ability_To_Move_PM1_Crucial", Me, D)
        P.SetStudioId("2ded8ea9-036f-4a0d-8d60-b99c475a8421")
        P = New InputPort_D30in_Ability_To_Move_PM1n_Crucial("D30in_Ability_To_Move_PM1n_Crucial", Me, D)
        P.SetStudioId("dee6ee09-0b9d-4d34-8275-36b0ac0b5e86")
        P = New InputPort_D31in_Ability_To_Move_PM2_Non_Crucial("D31in_Ability_To_Move_PM2_Non_Crucial", Me, D)
        P.SetStudioId("517d8274-7cd0-4a83-a0d3-fe4b84cb9483")
        P = New InputPort_D32in_Ability_To_Move_PM2n_Non_Crucial("D32in_Ability_To_Move_PM2n_Non_Crucial", Me, D)
        P.SetStudioId("140edfbe-6fe0-423f-bba2-7daeb2533289")
        P = New InputPort_D33in_Internal_Trigger_Ability_To_Move_Point_Available("D33in_Internal_Trigger_Ability_To_Move_Point_Available", Me, D)
        P.SetStudioId("0095a9a3-4cfc-49c1-b7dc-89faa38a3345")
        P = New InputPort_d51in_EST_EfeS_State("d51in_EST_EfeS_State", Me, D)
        P.SetStudioId("d480ad5a-99b9-441b-b9e6-1f2a3b56c350")
    End Sub

    Public Class OutputPort_d11out_Observed_Ability_To_Move
        Inherits SySimFWK.OOutputPort(Of String)
        ''' <summary>
        ''' The constructor above passes its D, declared as the base F_Observe_Ability_To_Move, here
        ''' through an implicit conversion. D must therefore really be a Block_5, or creating the
        ''' port throws InvalidCastException.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block_5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' The generic argument fixes the port's payload type, which must match the type that
    ''' Block_5.GetSimCore casts this port to.
    ''' </summary>
    Public Class InputPort_D15in_Con_Observe_Ability_To_Move
        Inherits SySimFWK.OInputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block_5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D26in_Con_PM1n_Crucial_Activation
        Inherits SySimFWK.OInputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block_5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D27in_Con_PM2_Non_Crucial_Activation
        Inherits SySimFWK.OInputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block_5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D28in_Con_PM2n_Non_Crucial_Activation
        Inherits SySimFWK.OInputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block_5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D29in_Ability_To_Move_PM1_Crucial
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block_5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D30in_Ability_To_Move_PM1n_Crucial
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block_5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D31in_Ability_To_Move_PM2_Non_Crucial
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block_5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D32in_Ability_To_Move_PM2n_Non_Crucial
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block_5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Public Class InputPort_D33in_Internal_Trigger_Ability_To_Move_Point_Available
        Inherits SySimFWK.OInputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block_5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' Block_4 also looks up a String input of this same name in its own core, so both devices read
    ''' a port called d51in_EST_EfeS_State.
    ''' </summary>
    Public Class InputPort_d51in_EST_EfeS_State
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Block_5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class


End Class
