' Links simulation blocks into a simulation by pairing each visible device class (Block7, Block8)
' with a core class derived from OSimDeviceCore that declares the typed ports and binds them to
' other cores. The core constructor builds each port by name, and Bind looks up partner cores by
' name through the sim master and connects port to port. GetSimCore lazily creates the core,
' shares it with any base type exposing a SimCore property, and caches each port by the same name
' strings. Once SimCore is assigned, its WithEvents handlers route time advances, start and end to
' the state machine calls SMQueueStep, SMGInitialize and SMGTerminate.
Imports SySimFWK
Imports SMSupport
Imports VBSimLibs
Imports Simulation_Package
Imports EULYNX_Profile.Controls


Namespace NEW_Simulator_LS.SubS_LS_SRPackage

    ''' <summary>
    ''' Core for Block7, holding seven input ports, two output ports and one more input, and wiring
    ''' its two outputs to other cores by name.
    ''' </summary>
    Public Class Block7_F_Control_Signal_Aspect_In_SubS_LS_SR : Inherits OSimDeviceCore

        ''' <summary>
        ''' UnBind runs before any BindPort call, so every call starts from an unbound core; each
        ''' BindPort passes the partner core, this core's port name, the partner's port name and the
        ''' error list.
        ''' </summary>
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim e As OSimDeviceCore = Nothing
            MyBase.UnBind()
            ' D7out_Set_Signal_Aspect fans out to two partners: the D7in_Sensed_Signal_Aspect port
            ' of every core named SubS_LS_SR.Block5, and the inp port of every core named
            ' SubS_LS_SR.D9out_Set_Signal; if no core carries a name, that loop binds nothing.
            For Each e In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Block5")
                MyBase.BindPort(e, "D7out_Set_Signal_Aspect", "D7in_Sensed_Signal_Aspect", ErrList)
            Next
            For Each e In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.D9out_Set_Signal")
                MyBase.BindPort(e, "D7out_Set_Signal_Aspect", "inp", ErrList)
            Next
            ' D8out_Set_Intentionally_Dark follows the same two-partner pattern, going to Block5's
            ' D8in_Sensed_Intentionally_Dark and to the inp of SubS_LS_SR.D9out_Set_Intentionally.
            For Each e In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Block5")
                MyBase.BindPort(e, "D8out_Set_Intentionally_Dark", "D8in_Sensed_Intentionally_Dark", ErrList)
            Next
            For Each e In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.D9out_Set_Intentionally")
                MyBase.BindPort(e, "D8out_Set_Intentionally_Dark", "inp", ErrList)
            Next
        End Sub

        ''' <summary>
        ''' D is the device that owns the ports (Block7 passes Me); the port constructors take a
        ''' Block7, so D is narrowed at run time and must really be a Block7.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal D As Simulation_Package.F_Control_Signal_Aspect)
            MyBase.New(D, N)
            MyBase.SetStudioId("ed400eca-fecf-40b3-9089-da76e42956ee")
            ' e is declared As Object, so each SetStudioId call is late-bound; every port gets its
            ' own fixed identifier string right after it is constructed.
            Dim e As Object = New InputPort_D10in_Con_Downgrade_Most_Restrict("D10in_Con_Downgrade_Most_Restrict", Me, D)
            e.SetStudioId("2c8a9fcc-1d3e-4cb3-a2f7-38f325864981")
            e = New InputPort_d2in_Required_Signal_Aspect("d2in_Required_Signal_Aspect", Me, D)
            e.SetStudioId("7e4b2535-bdb9-4aeb-91f2-481ce72329a0")
            e = New InputPort_d3in_Required_Intentionally_Dark("d3in_Required_Intentionally_Dark", Me, D)
            e.SetStudioId("86f8f699-aa12-4739-9559-d4650be203ce")
            e = New InputPort_D4in_Fault_Lamps_Aspect_1("D4in_Fault_Lamps_Aspect_1", Me, D)
            e.SetStudioId("10d92440-2757-4e6b-8d9b-983bca2e8609")
            e = New InputPort_d51in_EST_EfeS_State("d51in_EST_EfeS_State", Me, D)
            e.SetStudioId("0fda6ca2-f919-439f-841b-82d2d16c2408")
            e = New InputPort_D5in_Fault_Lamps_Aspect_2("D5in_Fault_Lamps_Aspect_2", Me, D)
            e.SetStudioId("81925088-4b76-4f7b-8265-73c2a237e630")
            e = New InputPort_D6in_Fault_Lamps_Most_Restrict("D6in_Fault_Lamps_Most_Restrict", Me, D)
            e.SetStudioId("1d6aa9df-b7a0-4ec8-bb23-a36e61f237f5")
            e = New OutputPort_D7out_Set_Signal_Aspect("D7out_Set_Signal_Aspect", Me, D)
            e.SetStudioId("9ecbc1d6-65fb-4850-9d5f-e00a0cd4e26c")
            e = New OutputPort_D8out_Set_Intentionally_Dark("D8out_Set_Intentionally_Dark", Me, D)
            e.SetStudioId("e48d1c87-edd4-4784-b2b3-3bf6787c39e6")
            e = New InputPort_d9in_Set_Luminosity("d9in_Set_Luminosity", Me, D)
            e.SetStudioId("3ce5c236-efca-4e4c-97da-2281ec0b6069")
        End Sub

        ''' <summary>
        ''' Each nested port class only fixes the value type (Boolean or String) and the owner type;
        ''' all port behaviour comes from OInputPort or OOutputPort.
        ''' </summary>
        Class InputPort_D10in_Con_Downgrade_Most_Restrict : Inherits OInputPort(Of Boolean)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Class InputPort_d2in_Required_Signal_Aspect : Inherits OInputPort(Of String)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Class InputPort_d3in_Required_Intentionally_Dark : Inherits OInputPort(Of Boolean)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Class InputPort_D4in_Fault_Lamps_Aspect_1 : Inherits OInputPort(Of Boolean)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Class InputPort_d51in_EST_EfeS_State : Inherits OInputPort(Of String)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Class InputPort_D5in_Fault_Lamps_Aspect_2 : Inherits OInputPort(Of Boolean)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Class InputPort_D6in_Fault_Lamps_Most_Restrict : Inherits OInputPort(Of Boolean)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' Output ports carry the values that Bind sends on to Block5 and the display cores.
        ''' </summary>
        Class OutputPort_D7out_Set_Signal_Aspect : Inherits OOutputPort(Of String)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Class OutputPort_D8out_Set_Intentionally_Dark : Inherits OOutputPort(Of Boolean)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' Although it is declared after the two outputs, d9in_Set_Luminosity is an input port and
        ''' is fetched with GetInPorts in Block7.GetSimCore.
        ''' </summary>
        Class InputPort_d9in_Set_Luminosity : Inherits OInputPort(Of String)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class ' End Class Block7_F_Control_Signal_Aspect_In_SubS_LS_SR

End Namespace

Namespace NEW_Simulator_LS.SubS_LS_SRPackage
    ''' <summary>
    ''' ToolboxItem(True) lets the designer toolbox offer Block7, which is the component placed on a
    ''' form and asked for its core.
    ''' </summary>
    <Global.System.ComponentModel.ToolboxItem(True)>
    Public Class Block7 : Inherits Simulation_Package.F_Control_Signal_Aspect : Implements SySimFWK.OISimDevice

        ''' <summary>
        ''' The default tooltip joins the block name and its base type, in the form name:type.
        ''' </summary>
        Sub New()
            MyBase.New()
            _SySimTooltip = "Block7:F_Control_Signal_Aspect"
        End Sub


        ''' <summary>
        ''' WithEvents makes the Handles clauses below attach only once GetSimCore assigns this
        ''' field, so no simulation events reach Block7 before then.
        ''' </summary>
        Protected WithEvents SimCore As OSimDeviceCore

        Private _SySimTooltip As String
        <ComponentModel.Category("SySim")> _
        <ComponentModel.Description("Control Tooltip")> _
        Public Property SySimTooltip As String
            Get
                Return _SySimTooltip
            End Get
            Set(value As String)
                _SySimTooltip = value
            End Set
        End Property

        Private LastScanTime As TimeSpan


        ''' <summary>
        ''' Builds the core only on the first call; later calls return the same instance, so ports
        ''' and bindings belong to one core per device.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If (SimCore Is Nothing) Then
                ' The core name SubS_LS_SR.Block7 is the string that name lookups through the sim
                ' master match against.
                SimCore = New SubS_LS_SRPackage.Block7_F_Control_Signal_Aspect_In_SubS_LS_SR("SubS_LS_SR.Block7", Me)
                Dim my_type As Type = Me.GetType
                Dim base_type As Type = my_type.BaseType
                Dim p As Reflection.PropertyInfo

                ' Walks every ancestor type, starting at the direct base, and writes the same core
                ' into any instance property named SimCore, matched case-insensitively, public or
                ' not, so base-class code sees the core created here.
                Do Until (base_type Is Nothing)

                    p = base_type.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance _
                        Or Reflection.BindingFlags.Public)
                    If p IsNot Nothing Then p.SetValue(Me, SimCore, Nothing)
                    base_type = base_type.BaseType
                Loop
                '''*** Get a direct reference to every port
                D10in_Con_Downgrade_Most_Restrict = SimCore.GetInPorts("D10in_Con_Downgrade_Most_Restrict")
                ' Each lookup is by name, so these strings must match the names given in the core
                ' constructor exactly, including their mixed D/d capitalisation.
                d2in_Required_Signal_Aspect = SimCore.GetInPorts("d2in_Required_Signal_Aspect")
                d3in_Required_Intentionally_Dark = SimCore.GetInPorts("d3in_Required_Intentionally_Dark")
                D4in_Fault_Lamps_Aspect_1 = SimCore.GetInPorts("D4in_Fault_Lamps_Aspect_1")
                d51in_EST_EfeS_State = SimCore.GetInPorts("d51in_EST_EfeS_State")
                D5in_Fault_Lamps_Aspect_2 = SimCore.GetInPorts("D5in_Fault_Lamps_Aspect_2")
                D6in_Fault_Lamps_Most_Restrict = SimCore.GetInPorts("D6in_Fault_Lamps_Most_Restrict")

                ' The two outputs come from GetOutPorts; the lookup switches back to GetInPorts
                ' for d9in_Set_Luminosity.
                D7out_Set_Signal_Aspect = SimCore.GetOutPorts("D7out_Set_Signal_Aspect")
                D8out_Set_Intentionally_Dark = SimCore.GetOutPorts("D8out_Set_Intentionally_Dark")
                d9in_Set_Luminosity = SimCore.GetInPorts("d9in_Set_Luminosity")
                '''*** End of generated code
            End If
            Return SimCore
        End Function
        ''' <summary>
        ''' Each time advance from the core queues one state machine step at time Tm, with a newly
        ''' constructed Duration.
        ''' </summary>
        Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
            SMQueueStep(Tm, New Duration)
        End Sub

        ''' <summary>
        ''' Starts the state machine when the simulation starts, passing False to SMGInitialize.
        ''' </summary>
        Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            SMGInitialize(False)
        End Sub
        ''' <summary>
        ''' Ends the state machine when the simulation ends, so a later start begins from a fresh
        ''' SMGInitialize.
        ''' </summary>
        Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd

            SMGTerminate()
        End Sub

    End Class ' End Class Block7 : Inherits Simulation_Package.F_Control_Signal_Aspect : Implements SySimFWK.OISimDevice
End Namespace


Namespace NEW_Simulator_LS.SubS_LS_SRPackage
    ''' <summary>
    ''' Core for Block8, holding one String output and two String inputs; only the output is bound
    ''' from this side.
    ''' </summary>
    Public Class Block8_F_Observe_Luminosity_In_SubS_LS_SR : Inherits OSimDeviceCore

        ''' <summary>
        ''' After UnBind, d21out_Observed_Luminosity is linked to the d21in_Observed_Luminosity port
        ''' of every core named SubS_LS_SR.Block2.
        ''' </summary>
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim e As OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each e In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Block2")
                MyBase.BindPort(e, "d21out_Observed_Luminosity", "d21in_Observed_Luminosity", ErrList)
            Next
        End Sub

        ''' <summary>
        ''' As with Block7, D must be a Block8 at run time because each port constructor takes a
        ''' Block8 owner.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal D As Simulation_Package.F_Observe_Luminosity)
            MyBase.New(D, N)
            MyBase.SetStudioId("5453a54a-4a32-4cb4-9761-0abdd04c4a16")
            Dim e As Object = New OutputPort_d21out_Observed_Luminosity("d21out_Observed_Luminosity", Me, D)
            e.SetStudioId("fe5a728c-ebf4-4e41-a86e-ed4a9b020cef")
            e = New InputPort_d51in_EST_EfeS_State("d51in_EST_EfeS_State", Me, D)
            e.SetStudioId("4771de87-873c-499e-9848-314d7899b341")
            e = New InputPort_D9in_Sensed_Luminosity("D9in_Sensed_Luminosity", Me, D)
            e.SetStudioId("2dc3d0dc-ecd3-40ab-8201-9425c1ffb8f7")
        End Sub

        ''' <summary>
        ''' The output carries a String value, matching the String input it is bound to on Block2.
        ''' </summary>
        Class OutputPort_d21out_Observed_Luminosity : Inherits OOutputPort(Of String)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block8)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Class InputPort_d51in_EST_EfeS_State : Inherits OInputPort(Of String)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block8)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
        Class InputPort_D9in_Sensed_Luminosity : Inherits OInputPort(Of String)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Block8)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class ' End Class Block8_F_Observe_Luminosity_In_SubS_LS_SR
End Namespace

Namespace NEW_Simulator_LS.SubS_LS_SRPackage
    ''' <summary>
    ''' Block8 is the designer-visible device for the luminosity-observing block and follows the
    ''' same lazy core pattern as Block7.
    ''' </summary>
    <Global.System.ComponentModel.ToolboxItem(True)>
    Public Class Block8 : Inherits Simulation_Package.F_Observe_Luminosity : Implements SySimFWK.OISimDevice

        Sub New()
            MyBase.New()
            _SySimTooltip = "Block8:F_Observe_Luminosity"
        End Sub
        Protected WithEvents SimCore As OSimDeviceCore

        Private _SySimTooltip As String
        <ComponentModel.Category("SySim")> _
        <ComponentModel.Description("Control Tooltip")> _
        Public Property SySimTooltip As String
            Get
                Return _SySimTooltip
            End Get
            Set(value As String)
                _SySimTooltip = value
            End Set
        End Property

        Private LastScanTime As TimeSpan


        ''' <summary>
        ''' The first call creates the core named SubS_LS_SR.Block8, shares it with base types
        ''' through reflection and caches the three ports; later calls return the cached core.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore

            If (SimCore Is Nothing) Then
                SimCore = New SubS_LS_SRPackage.Block8_F_Observe_Luminosity_In_SubS_LS_SR("SubS_LS_SR.Block8", Me)
                Dim my_type As Type = Me.GetType
                Dim base_type As Type = my_type.BaseType
                Dim p As Reflection.PropertyInfo

                Do Until (base_type Is Nothing)

                    p = base_type.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance _
                        Or Reflection.BindingFlags.Public)
                    If p IsNot Nothing Then p.SetValue(Me, SimCore, Nothing)
                    base_type = base_type.BaseType
                Loop
                '''*** Get a direct reference to every port
                d21out_Observed_Luminosity = SimCore.GetOutPorts("d21out_Observed_Luminosity")
                ' Inputs are fetched with GetInPorts and the output with GetOutPorts, each using
                ' the name string from the core constructor.
                d51in_EST_EfeS_State = SimCore.GetInPorts("d51in_EST_EfeS_State")
                D9in_Sensed_Luminosity = SimCore.GetInPorts("D9in_Sensed_Luminosity")


            End If
            Return SimCore
        End Function
        ''' <summary>
        ''' Time advances, simulation start and simulation end drive the state machine in the same
        ''' way as in Block7.
        ''' </summary>
        Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
            SMQueueStep(Tm, New Duration)
        End Sub

        Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            SMGInitialize(False)
        End Sub
        Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd

            SMGTerminate()
        End Sub

    End Class ' End Class Block8 

End Namespace
