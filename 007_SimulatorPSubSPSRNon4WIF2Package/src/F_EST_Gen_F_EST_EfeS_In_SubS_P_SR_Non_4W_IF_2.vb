' The simulation core behind F_EST_Gen. Its constructor creates one typed port object per signal
' and tags each with a studio id. Bind then wires ports by name to whichever cores the sim master
' returns for each target name. The nested classes fix each port's value type: Boolean and Integer
' configuration inputs, String state outputs, PulsedIn trigger inputs, and two in/out ports over
' message types with opposite conjugation. Port names given here are the keys that
' F_EST_Gen.GetSimCore uses to fetch the ports.
Imports SySimFWK
Imports SMSupport
Imports Simulation_Package
Imports System.Windows.Forms
Imports SimulSystem
Imports EULYNX_Profile.Data_Types

Public Class F_EST_Gen_F_EST_EfeS_In_SubS_P_SR_Non_4W_IF_2 : Inherits OSimDeviceCore
    Public Sub New(ByVal N As String, ByVal D As F_EST_EfeS)
        ' The base constructor takes the device first and the name second, the reverse of this
        ' constructor's parameters.
        MyBase.New(D, N)
        SetStudioId("94085a00-58a2-4dec-9986-9773bab7580d")

        ' P1 is typed Object so that one variable can hold every port class. SetStudioId on it is
        ' therefore a late-bound call.
        Dim P1 As Object

        ' Each port receives this core and is later reached by name through GetInPorts,
        ' GetOutPorts or GetInOutPorts, so P1 is kept only long enough to set the id.
        P1 = New InputPort_D20in_Con_MDM_Used("D20in_Con_MDM_Used", Me, D)
        P1.SetStudioId("f1def788-05d6-4165-82cf-0ea29ff26f29")
        P1 = New InputPort_D21in_Con_tmax_No_Maintenance("D21in_Con_tmax_No_Maintenance", Me, D)
        P1.SetStudioId("0bf0fa7b-def7-4d1a-b26c-85d3ea90d482")
        P1 = New OutputPort_d51out_EST_EfeS_State("d51out_EST_EfeS_State", Me, D)
        P1.SetStudioId("1a0eee64-c732-45f1-90fc-6dcef00e62b1")
        P1 = New OutputPort_d52out_EST_EfeS_init_SubState("d52out_EST_EfeS_init_SubState", Me, D)
        P1.SetStudioId("dd86f87d-fbf5-45a7-8334-25176d1d18c0")
        P1 = New InputOutputPort_p2inout("p2inout", Me, D)
        P1.SetStudioId("bf3b557f-817f-4e14-b563-1f9b6c9676dc")
        P1 = New InputOutputPort_p3inout("p3inout", Me, D)
        P1.SetStudioId("a86ea796-415d-446f-81ff-042f1e58ca3f")
        P1 = New InputPort_T1in_Power_On_Detected("T1in_Power_On_Detected", Me, D)
        P1.SetStudioId("b29c8270-af63-4ba6-82a2-8db42b0dcaa5")
        P1 = New InputPort_T2in_Power_Off_Detected("T2in_Power_Off_Detected", Me, D)
        P1.SetStudioId("79662a79-af17-4346-b6e3-5fb6d2855619")
        P1 = New InputPort_T3in_Reset("T3in_Reset", Me, D)
        P1.SetStudioId("6d20ca8c-c458-4719-b977-73bb0346be30")
        P1 = New InputPort_T4in_Booted("T4in_Booted", Me, D)
        P1.SetStudioId("0e2874c2-ee88-4ccb-9496-e5a29d5ce6e2")
        P1 = New InputPort_T5in_SIL_Not_Fulfilled("T5in_SIL_Not_Fulfilled", Me, D)
        P1.SetStudioId("1d5d028c-10a0-4028-8c82-835bcb6e466d")
        P1 = New InputPort_T7in_Invalid_Or_Missing_Basic_Data("T7in_Invalid_Or_Missing_Basic_Data", Me, D)
        P1.SetStudioId("cff636ce-cef0-4d1e-8068-bd0de66d31f9")
    End Sub
    ''' <summary>
    ''' Bind calls UnBind first. Then, for each target name, it loops over every core the sim master
    ''' returns and links one of this core's ports to a named port on that core, passing ErrList
    ''' into each call. A name with no matching core makes its loop run zero times.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        UnBind()


        'Bind Simulink IOPort 
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block2")
            BindPort(DestCore, "d51out_EST_EfeS_State", "d51in_EST_EfeS_State", ErrList)
        Next

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_1_PM_1_Crucial")
            BindPort(DestCore, "d51out_EST_EfeS_State", "d51in_EST_EfeS_State", ErrList)
        Next

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_2_PM_1n_Crucial")
            BindPort(DestCore, "d51out_EST_EfeS_State", "d51in_EST_EfeS_State", ErrList)
        Next

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_3_PM_2_Non_Crucial")
            BindPort(DestCore, "d51out_EST_EfeS_State", "d51in_EST_EfeS_State", ErrList)
        Next

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_4_PM_2n_Non_Crucial")
            BindPort(DestCore, "d51out_EST_EfeS_State", "d51in_EST_EfeS_State", ErrList)
        Next

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_3")
            BindPort(DestCore, "d51out_EST_EfeS_State", "d51in_EST_EfeS_State", ErrList)
        Next

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_4")
            BindPort(DestCore, "d51out_EST_EfeS_State", "d51in_EST_EfeS_State", ErrList)
        Next

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_5")
            BindPort(DestCore, "d51out_EST_EfeS_State", "d51in_EST_EfeS_State", ErrList)
        Next

        ' The Out_EST cores receive the state and substate on a port named "inp" instead of a
        ' d-prefixed name.
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_EST_d51")
            BindPort(DestCore, "d51out_EST_EfeS_State", "inp", ErrList)
        Next

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Out_EST_d52")
            BindPort(DestCore, "d52out_EST_EfeS_init_SubState", "inp", ErrList)
        Next

        ' In/out ports use BindIOPort. p2inout joins the port of the same name on F_SCI_Gen.
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.F_SCI_Gen")
            BindIOPort(DestCore, "p2inout", "p2inout", ErrList)
        Next

        ' Here the names differ: this core's p3inout joins the port named "SMI_Gen" on Help1.
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Help1")
            BindIOPort(DestCore, "p3inout", "SMI_Gen", ErrList)
        Next

    End Sub

    ''' <summary>
    ''' Each nested port class only fixes the value type and passes name, core and owner to the
    ''' framework base. This one carries a Boolean.
    ''' </summary>
    Public Class InputPort_D20in_Con_MDM_Used : Inherits OInputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class 'InputPort_D20in_Con_MDM_Used

    ''' <summary>
    ''' Integer-valued configuration input.
    ''' </summary>
    Public Class InputPort_D21in_Con_tmax_No_Maintenance : Inherits OInputPort(Of Integer)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class 'InputPort_D21in_Con_tmax_No_Maintenance

    ' Output port GEN
    Public Class OutputPort_d51out_EST_EfeS_State : Inherits OOutputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class 'OutputPort_d51out_EST_EfeS_State

    ' Output port GEN
    Public Class OutputPort_d52out_EST_EfeS_init_SubState : Inherits OOutputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class 'OutputPort_d52out_EST_EfeS_init_SubState

    ' Inoutput port GEN
    Public Class InputOutputPort_p2inout : Inherits OInputOutputPort(Of EST_SCI_GEN)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
            ' Both in/out ports ask for a conjugation check. p2inout marks itself conjugated,
            ' while p3inout below sets False, so the two ports take opposite sides of their
            ' message types.
            SetNeedsConjugatedCheck(True)
            SetConjugated(True)
        End Sub
    End Class 'InputOutputPort_p2inout

    ' Inoutput port GEN
    Public Class InputOutputPort_p3inout : Inherits OInputOutputPort(Of EST_SMI_GEN)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
            SetNeedsConjugatedCheck(True)
            SetConjugated(False)
        End Sub
    End Class 'InputOutputPort_p3inout

    ''' <summary>
    ''' The T inputs all carry PulsedIn values, which the other inputs do not.
    ''' </summary>
    Public Class InputPort_T1in_Power_On_Detected : Inherits OInputPort(Of PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class 'InputPort_T1in_Power_On_Detected

    Public Class InputPort_T2in_Power_Off_Detected : Inherits OInputPort(Of PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class 'InputPort_T2in_Power_Off_Detected

    Public Class InputPort_T3in_Reset : Inherits OInputPort(Of PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class 'InputPort_T3in_Reset

    Public Class InputPort_T4in_Booted : Inherits OInputPort(Of PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class 'InputPort_T4in_Booted

    Public Class InputPort_T5in_SIL_Not_Fulfilled : Inherits OInputPort(Of PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class 'InputPort_T5in_SIL_Not_Fulfilled

    Public Class InputPort_T7in_Invalid_Or_Missing_Basic_Data : Inherits OInputPort(Of PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F_EST_Gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class 'InputPort_T7in_Invalid_Or_Missing_Basic_Data

End Class 'F_EST_Gen_F_EST_EfeS_In_SubS_P_SR_Non_4W_IF_2
