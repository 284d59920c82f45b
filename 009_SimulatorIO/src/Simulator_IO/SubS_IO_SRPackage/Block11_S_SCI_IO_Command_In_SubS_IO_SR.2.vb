' Builds the simulation core for Block11. The constructor registers five named ports, gives each
' one a studio id, and gives each port both this core and the owning device. Bind then links those
' ports to the cores named Block5, Block6, Block61 and Block10 in the SubS_IO_SR package.
' Block11.GetSimCore fetches the ports with the same strings used here, so the two files must use
' identical names. Bind calls UnBind before making any new connection, and it binds a peer name
' once for every core the master returns under that name.
Imports SMSupport
Imports dmscripteditor
Imports SySimFWK
Imports NEW_LS_Components
Imports System.Timers
Imports EULYNX_Profile.Data_Types
Namespace Simulator_IO.SubS_IO_SRPackage
Public Class Block11_S_SCI_IO_Command_In_SubS_IO_SR
    Inherits OSimDeviceCore
    Public Sub New(ByVal N As String, ByVal D As S_SCI_IO_Command)
        ' The base constructor takes the device first and the name second, which is the reverse of
        ' this constructor's parameter order.
        MyBase.New(D, N)

        Me.SetStudioId("66060e33-9f46-49d3-8608-a547e4fc09eb")
        ' P is typed Object, so SetStudioId is resolved at run time on whichever port class was
        ' just created. D must actually be a Block11, because every port constructor takes a
        ' Block11 owner and the conversion from S_SCI_IO_Command happens at each call.
        ' Block11.GetSimCore passes itself as D, which meets this.
        Dim P As Object
        P = New InputPort_d31in_Required_Channel_State1("d31in_Required_Channel_State1", Me, D)
        P.SetStudioId("41406b12-a10b-43ee-b1a7-5fad81cbafca")
        P = New InputPort_d32in_Required_Channel_StateN("d32in_Required_Channel_StateN", Me, D)
        P.SetStudioId("b35884a8-d040-4013-9164-678afa476117")
        P = New InputPort_d50in_PDI_Connection_State("d50in_PDI_Connection_State", Me, D)
        P.SetStudioId("943ff872-4b8a-4b68-8ef1-8d790ce546dc")
        P = New InputOutputPort_p10out("p10out", Me, D)
        P.SetStudioId("0a271f1c-4a1c-49b9-b121-03dc1d5f9b67")
        P = New InputPort_T30in_New_Output_Channel_State_Required("T30in_New_Output_Channel_State_Required", Me, D)
        P.SetStudioId("0cf44d1d-553a-4deb-96d3-f79fd4d39544")
    End Sub
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        ' This local only holds the peer core of each loop, and it is separate from the device's
        ' SimCore field.
        Dim SimCore As OSimDeviceCore = Nothing
        UnBind()
        ' If the master has no core by this name, the loop body never runs and nothing is added to
        ' ErrList here. Any binding failure is reported into ErrList by BindPort.
        For Each SimCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block5")
            BindPort(SimCore, "d3out_Required_Output_Channel_State1", "d31in_Required_Channel_State1", ErrList)
        Next
        For Each SimCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block6")
            BindPort(SimCore, "d2in_New_Required_Output_State", "T30in_New_Output_Channel_State_Required", ErrList)
        Next
        For Each SimCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block61")
            BindPort(SimCore, "d3out_Required_Output_Channel_StateN", "d32in_Required_Channel_StateN", ErrList)
        Next
        For Each SimCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block10")
            ' The first port name belongs to this core and the second to the peer. Block12 uses
            ' the same order when it binds its own p10in to p10out.
            BindIOPort(SimCore, "p10out", "p10in", ErrList)
        Next
    End Sub
    Public Class InputPort_d31in_Required_Channel_State1
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block11)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_d32in_Required_Channel_StateN
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block11)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_d50in_PDI_Connection_State
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block11)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputOutputPort_p10out
        Inherits OInputOutputPort(Of NEW_LS_Components.SCI_IO_1)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block11)
            MyBase.New(N, Core, PortOwner)
            ' Marks this end as conjugated and requests a conjugation check when the port is
            ' bound.
            Me.SetNeedsConjugatedCheck(True)
            ' The p10in end created by Block12's core calls SetConjugated(False), so the two p10
            ' port classes carry opposite conjugation settings.
            SetConjugated(True)

        End Sub
    End Class
    Public Class InputPort_T30in_New_Output_Channel_State_Required
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block11)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
