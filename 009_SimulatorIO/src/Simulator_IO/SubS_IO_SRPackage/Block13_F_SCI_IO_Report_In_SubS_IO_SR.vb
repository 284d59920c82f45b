' Builds the simulation core for Block13. The constructor registers five String input ports and
' two input-output ports, gives each one a studio id, and gives each port this core and the owning
' device. Bind connects only the two input-output ports. p20out, which carries SCI_IO_2, goes to
' each core named Block10. p3inout, which carries F_SCI_Specific, goes to each core named
' IO_SCI_GEN_FS. Block13.GetSimCore fetches all seven ports by the names used here.
Imports SMSupport
Imports dmscripteditor
Imports SySimFWK
Imports NEW_LS_Components
Imports System.Timers
Imports EULYNX_Profile.Data_Types
Namespace Simulator_IO.SubS_IO_SRPackage
Public Class Block13_F_SCI_IO_Report_In_SubS_IO_SR
    Inherits OSimDeviceCore
    Public Sub New(ByVal N As String, ByVal D As F_SCI_IO_Report)
        ' The base constructor takes the device first and the name second, which is the reverse of
        ' this constructor's parameters.
        MyBase.New(D, N)

        Me.SetStudioId("b3882f67-4456-4cb1-afdd-7310d953ac3e")
        ' P is typed Object, so SetStudioId is resolved at run time on the port just created. D
        ' must actually be a Block13, because each port constructor takes a Block13 owner and the
        ' conversion from F_SCI_IO_Report happens at each call.
        Dim P As Object
        P = New InputPort_d50in_PDI_Connection_State("d50in_PDI_Connection_State", Me, D)
        P.SetStudioId("76a4cb56-2c3c-48cb-a9f4-810192d55d97")
        P = New InputPort_d7in_Detected_Input_Channel_State1("d7in_Detected_Input_Channel_State1", Me, D)
        P.SetStudioId("4a1678e0-290f-492b-9c22-f1c28022abcb")
        P = New InputPort_d7in_Detected_Input_Channel_StateN("d7in_Detected_Input_Channel_StateN", Me, D)
        P.SetStudioId("58ca491e-6c66-4055-a782-e1abd4fc84c6")
        P = New InputPort_d9in_Monitored_Output_Channel_Disturbance_State1("d9in_Monitored_Output_Channel_Disturbance_State1", Me, D)
        P.SetStudioId("3caa9069-cd0c-4d77-b1ea-00a116442dbc")
        P = New InputPort_d9in_Monitored_Output_Channel_Disturbance_StateN("d9in_Monitored_Output_Channel_Disturbance_StateN", Me, D)
        P.SetStudioId("db2679ac-3d62-4f60-852d-3b682bbcf41e")
        P = New InputOutputPort_p20out("p20out", Me, D)
        P.SetStudioId("c1c35714-83a9-4ed6-874f-3498f60dbea0")
        P = New InputOutputPort_p3inout("p3inout", Me, D)
        P.SetStudioId("be5e2b2a-c705-4bdd-8821-a41a3377775b")
    End Sub
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim SimCore As OSimDeviceCore = Nothing
        ' UnBind is called before any connection is made. The local SimCore only holds the peer of
        ' each loop and is separate from the device's field.
        UnBind()
        For Each SimCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block10")
            BindIOPort(SimCore, "p20out", "p20in", ErrList)
        Next
        For Each SimCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_FS")
            ' The port names are identical on both sides, so the first "p3inout" is this core's
            ' port and the second is the peer's port of the same name. A name with no matching
            ' core leaves that loop empty.
            BindIOPort(SimCore, "p3inout", "p3inout", ErrList)
        Next
    End Sub
    Public Class InputPort_d50in_PDI_Connection_State
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block13)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_d7in_Detected_Input_Channel_State1
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block13)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_d7in_Detected_Input_Channel_StateN
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block13)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_d9in_Monitored_Output_Channel_Disturbance_State1
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block13)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_d9in_Monitored_Output_Channel_Disturbance_StateN
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block13)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputOutputPort_p20out
        Inherits OInputOutputPort(Of NEW_LS_Components.SCI_IO_2)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block13)
            MyBase.New(N, Core, PortOwner)
            Me.SetNeedsConjugatedCheck(True)
            ' p20out is registered as not conjugated, and a conjugation check is requested when it
            ' is bound.
            SetConjugated(False)

        End Sub
    End Class
    Public Class InputOutputPort_p3inout
        Inherits OInputOutputPort(Of NEW_LS_Components.F_SCI_Specific)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block13)
            MyBase.New(N, Core, PortOwner)
            Me.SetNeedsConjugatedCheck(True)
            ' Like p20out, this end is not conjugated, and it also requests a conjugation check at
            ' binding.
            SetConjugated(False)

        End Sub
    End Class
End Class
End Namespace
