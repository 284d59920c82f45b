' Builds the simulation core for Block12. The constructor registers eight named ports, gives each
' one a studio id, and gives each port this core and the owning device. Bind links the two d3out
' output ports to the cores named Block5 and Block61, and links p10in to each core named Block11.
' The port value types are Boolean for d13out and D24in, String for the other single-value ports,
' and SCI_IO_1 for p10in. That SCI_IO_1 type is the same one Block11's p10out uses.
' Block12.GetSimCore fetches every port by the names used here.
Imports SMSupport
Imports dmscripteditor
Imports SySimFWK
Imports NEW_LS_Components
Imports System.Timers
Imports EULYNX_Profile.Data_Types
Namespace Simulator_IO.SubS_IO_SRPackage
Public Class Block12_F_SCI_IO_Receive_In_SubS_IO_SR
    Inherits OSimDeviceCore
    Public Sub New(ByVal N As String, ByVal D As F_SCI_IO_Receive)
        ' The base constructor takes the device first and the name second, which is the reverse of
        ' this constructor's parameter order.
        MyBase.New(D, N)

        Me.SetStudioId("03848cf9-56ff-47d9-b8ab-da90b87a72cf")
        ' P is typed Object, so SetStudioId is resolved at run time on the port just created. D
        ' must actually be a Block12, because each port constructor takes a Block12 owner and the
        ' conversion from F_SCI_IO_Receive happens at each call.
        Dim P As Object
        P = New InputPort_d13out_Switch_Off_Each_Physical_Ouput_Channel("d13out_Switch_Off_Each_Physical_Ouput_Channel", Me, D)
        P.SetStudioId("b3d279e8-f96c-4969-9f6e-0e5ef274da00")
        P = New InputPort_D24in_Con_Flashing("D24in_Con_Flashing", Me, D)
        P.SetStudioId("6e2a73b1-1fca-44eb-92f4-d6e45653ddeb")
        P = New OutputPort_d3out_Required_Output_Channel_State1("d3out_Required_Output_Channel_State1", Me, D)
        P.SetStudioId("c1151055-cc93-480a-ac2e-5d771670c9e2")
        P = New OutputPort_d3out_Required_Output_Channel_StateN("d3out_Required_Output_Channel_StateN", Me, D)
        P.SetStudioId("56bbad3e-380a-40cb-a20e-18c3ab1c6b8c")
        P = New InputPort_d50in_PDI_Connection_State("d50in_PDI_Connection_State", Me, D)
        P.SetStudioId("b4720457-077b-4c5f-8a1e-7685b63c648c")
        P = New InputPort_d9in_Monitored_Output_Channel_Disturbance_State1("d9in_Monitored_Output_Channel_Disturbance_State1", Me, D)
        P.SetStudioId("1883710d-b348-4b53-a692-c1f845917703")
        P = New InputPort_d9in_Monitored_Output_Channel_Disturbance_StateN("d9in_Monitored_Output_Channel_Disturbance_StateN", Me, D)
        P.SetStudioId("ca4637ec-0cdc-4960-907f-4830b90a2077")
        P = New InputOutputPort_p10in("p10in", Me, D)
        P.SetStudioId("21d047e3-f121-41a4-92f5-50596014efd6")
    End Sub
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim SimCore As OSimDeviceCore = Nothing
        ' UnBind is called before any new connection is made. The local SimCore only holds the
        ' peer of each loop and is separate from the device's field.
        UnBind()
        For Each SimCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block5")
            ' Both d3out outputs connect to a port named d3in_Required_Channel_State. State1 goes
            ' to every Block5 core, and StateN goes to every Block61 core. If no core has the
            ' name, that loop does nothing.
            BindPort(SimCore, "d3out_Required_Output_Channel_State1", "d3in_Required_Channel_State", ErrList)
        Next
        For Each SimCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block61")
            BindPort(SimCore, "d3out_Required_Output_Channel_StateN", "d3in_Required_Channel_State", ErrList)
        Next
        For Each SimCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block11")
            ' The first name is this core's p10in and the second is the peer's p10out. Block11's
            ' p10out is marked conjugated, while this end is not.
            BindIOPort(SimCore, "p10in", "p10out", ErrList)
        Next
    End Sub
    ''' <summary>
    ''' Although its name ends in out, this port is an input carrying Boolean values, and GetSimCore
    ''' fetches it from the input ports.
    ''' </summary>
    Public Class InputPort_d13out_Switch_Off_Each_Physical_Ouput_Channel
        Inherits OInputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block12)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_D24in_Con_Flashing
        Inherits OInputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block12)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class OutputPort_d3out_Required_Output_Channel_State1
        Inherits OOutputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block12)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class OutputPort_d3out_Required_Output_Channel_StateN
        Inherits OOutputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block12)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_d50in_PDI_Connection_State
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block12)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_d9in_Monitored_Output_Channel_Disturbance_State1
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block12)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_d9in_Monitored_Output_Channel_Disturbance_StateN
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block12)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputOutputPort_p10in
        Inherits OInputOutputPort(Of NEW_LS_Components.SCI_IO_1)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block12)
            MyBase.New(N, Core, PortOwner)
            Me.SetNeedsConjugatedCheck(True)
            ' This end is not conjugated, which is the opposite of Block11's p10out. A conjugation
            ' check is still requested for it.
            SetConjugated(False)

        End Sub
    End Class

End Class
End Namespace
