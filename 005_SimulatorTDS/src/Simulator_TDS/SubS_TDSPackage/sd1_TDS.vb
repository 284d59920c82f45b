' Wraps two model classes from Simulation_Package as SySim devices, each split into a device class
' that inherits the model and a core class that declares the device's ports and wires them to
' other cores. The device creates its core lazily in GetSimCore. It pushes that core into any
' SimCore property on its base types, then fetches the core's port objects by name into the port
' members of the same names. Because SimCore is declared WithEvents, the core's start, advance and
' end events then drive the model's initialize, queued-step and terminate calls. Bind is a
' separate step that finds peer cores by their qualified names and connects ports to them.
Imports SySimFWK
Imports SMSupport
Imports VBSimLibs
Imports Simulation_Package
Imports EULYNX_Profile
Imports EULYNX_Profile.Data_Types

Namespace Simulator_TDS.SubS_TDSPackage

    '''<Studio-Id=("07a6ce0f-9f68-41c9-9ba9-53fe7851e633")>
    Public Class F13_F_Observe_TDP_In_SubS_TDS
        Inherits OSimDeviceCore
        '''<Studio-Id("b77f7d39-8882-4dc1-bb5c-3ac43620ee8a")>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim C As OSimDeviceCore = Nothing            'Remove previous bindings
            ' Clearing first makes Bind repeatable, so a second call rebuilds the links instead of
            ' adding them on top of the old ones.
            Call MyBase.UnBind() '***

            'Bind Ports


            'In direction binding, search each ciith in this SimMaster - Bind each cith with OPort
            For Each C In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F12")
                ' Links this core's d53out output to the port named d53in_Reported_TDP_Status on
                ' every core registered as SubS_TDS.F12. If no core has that name, the loop body
                ' never runs and nothing is bound. ErrList is passed through unchanged on every
                ' call.
                Call BindPort(C, "d53out_Report_TDP_Passing_Status", "d53in_Reported_TDP_Status", ErrList)
            Next

            'Out direction binding, search each cith in this SimMaster - Bind each cith with OPort
            For Each C In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F12")
                ' A second scan over the same peer name binds the direction output.
                ' GetAllSimCoreNamed is queried again rather than reusing the first result.
                Call BindPort(C, "d54out_Report_TDP_Direction", "d54int_Reported_TDP_Direction", ErrList)
            Next

        End Sub

        '''<Studio-Id("c3aa5f42-0415-45f1-bf44-801ec12d7c97")>
        Public Sub New(N As String, D As F_Observe_TDP)
            ' The base constructor takes the model object and the qualified name, which
            ' F13.GetSimCore passes as SubS_TDS.F13. Each port below is built with Me, and
            ' GetSimCore later retrieves them by name from this same core.
            Call MyBase.New(D, N)            'Set SySim StudioId
            Call SetStudioId("f21bc2b0-30a2-4969-bb53-62bfcfb6deac")

            Dim c1 As Object
            ' Each port gets its name, this core and D as owner. These names are the keys
            ' GetSimCore uses to fetch the ports, so renaming a port in only one of the two places
            ' breaks the lookup. The port constructors expect an F13, so with late conversion D
            ' must really be an F13 at run time, or the cast fails.
            c1 = New InputPort_d51out_EST_EfeS_State("d51out_EST_EfeS_State", Me, D)
            ' c1 is typed Object, so SetStudioId is resolved late. The identifier is the same one
            ' as on the nested port class's Studio-Id tag.
            Call c1.SetStudioId("2cafbb96-94d3-4cb9-9daa-f5438f987dc5")

            Dim c2 As Object
            ' Output ports are built exactly like inputs; only their nested class derives from
            ' OOutputPort instead of OInputPort.
            c2 = New OutputPort_d53out_Report_TDP_Passing_Status("d53out_Report_TDP_Passing_Status", Me, D)
            Call c2.SetStudioId("8dacdce8-ed07-4993-8bc9-74e7f1dd0392")

            Dim c3 As Object
            c3 = New OutputPort_d54out_Report_TDP_Direction("d54out_Report_TDP_Direction", Me, D)
            Call c3.SetStudioId("94e6c0a0-6b75-46e7-873b-9f24f2806815")

            Dim c4 As Object
            ' The value type of each port is fixed by its nested class's generic base. D55 and D58
            ' carry Integer, D56 and D63 carry Boolean, the d51, d53 and d54 ports carry String,
            ' and the four T ports carry PulsedIn.
            c4 = New InputPort_D55in_Con_t_TDP_Delay("D55in_Con_t_TDP_Delay", Me, D)
            Call c4.SetStudioId("afa3a775-c4ed-4875-9f01-fdb342adff18")

            Dim c5 As Object
            c5 = New InputPort_D56in_Con_TDP_Without_Direction("D56in_Con_TDP_Without_Direction", Me, D)
            Call c5.SetStudioId("ff2ede69-8b80-4c75-a2e1-75ee63e8608f")

            Dim c6 As Object
            c6 = New InputPort_D58_Con_t_TDP_Undefined_Delay("D58_Con_t_TDP_Undefined_Delay", Me, D)
            Call c6.SetStudioId("21890df0-adac-41e2-99f0-fac0aca9c5f9")

            Dim c7 As Object
            c7 = New InputPort_D63in_Critical_Failure_TDP("D63in_Critical_Failure_TDP", Me, D)
            Call c7.SetStudioId("e4e662fb-522e-4b97-87ed-f3854597ff4f")

            Dim c8 As Object
            c8 = New InputPort_T59in_Passing_In_Reference_Direction("T59in_Passing_In_Reference_Direction", Me, D)
            Call c8.SetStudioId("719df3d5-4b30-495e-9b10-f2125ae44035")

            Dim c9 As Object
            c9 = New InputPort_T60in_Passing_Against_Reference_Direction("T60in_Passing_Against_Reference_Direction", Me, D)
            Call c9.SetStudioId("25d450d7-bde0-481e-876d-791d087a850e")

            Dim c10 As Object
            c10 = New InputPort_T61in_Passing_Without_Direction("T61in_Passing_Without_Direction", Me, D)
            Call c10.SetStudioId("05956212-ac64-4ac7-9790-51df10f93b1f")

            Dim c11 As Object
            c11 = New InputPort_T62in_Receiving_An_Undefined_Pattern("T62in_Receiving_An_Undefined_Pattern", Me, D)
            Call c11.SetStudioId("1b468e81-b66d-4f57-ae2f-f8a14b6471dd")
        End Sub

        '''<Studio-Id("2cafbb96-94d3-4cb9-9daa-f5438f987dc5")>
        Class InputPort_d51out_EST_EfeS_State
            Inherits SySimFWK.OInputPort(Of String)
            '''<Studio-Id("80622f70-f6a4-41db-8f85-01c4d9b011c7")>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
                ' Every nested port class only forwards to the framework constructor, so its sole
                ' role is to fix the carried type and the owner type.
                Call MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        '''<Studio-Id("8dacdce8-ed07-4993-8bc9-74e7f1dd0392")>
        Class OutputPort_d53out_Report_TDP_Passing_Status
            Inherits SySimFWK.OOutputPort(Of String)
            '''<Studio-Id("98a29213-162c-4e90-b602-824367228597")>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
                Call MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        '''<Studio-Id("94e6c0a0-6b75-46e7-873b-9f24f2806815")>
        Class OutputPort_d54out_Report_TDP_Direction
            Inherits SySimFWK.OOutputPort(Of String)
            '''<Studio-Id("63288145-38b5-4d5b-ab94-245dcd266def")>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
                Call MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        '''<Studio-Id("afa3a775-c4ed-4875-9f01-fdb342adff18")>
        Class InputPort_D55in_Con_t_TDP_Delay
            Inherits SySimFWK.OInputPort(Of Integer)
            '''<Studio-Id("9f3d7d20-88fd-4e06-b880-468c81d280ab")>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
                Call MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        '''<Studio-Id("ff2ede69-8b80-4c75-a2e1-75ee63e8608f")>
        Class InputPort_D56in_Con_TDP_Without_Direction
            Inherits SySimFWK.OInputPort(Of Boolean)
            '''<Studio-Id("c7159cc1-47b2-4a3c-8333-9b82e627fc7f")>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
                Call MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        '''<Studio-Id("21890df0-adac-41e2-99f0-fac0aca9c5f9")>
        Class InputPort_D58_Con_t_TDP_Undefined_Delay
            Inherits SySimFWK.OInputPort(Of Integer)
            '''<Studio-Id("ab100ba0-4448-45ef-b4e4-601a70fea7b0")>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
                Call MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        '''<Studio-Id("e4e662fb-522e-4b97-87ed-f3854597ff4f")>
        Class InputPort_D63in_Critical_Failure_TDP
            Inherits SySimFWK.OInputPort(Of Boolean)
            '''<Studio-Id("b3ecd862-d3d2-4a71-94b5-82567d1e486d")>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
                Call MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        '''<Studio-Id("719df3d5-4b30-495e-9b10-f2125ae44035")>
        Class InputPort_T59in_Passing_In_Reference_Direction
            Inherits SySimFWK.OInputPort(Of PulsedIn)
            '''<Studio-Id("d28eb751-233a-4709-9c27-37235a40c21d")>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
                Call MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        '''<Studio-Id("25d450d7-bde0-481e-876d-791d087a850e")>
        Class InputPort_T60in_Passing_Against_Reference_Direction
            Inherits SySimFWK.OInputPort(Of PulsedIn)
            '''<Studio-Id("8bff084a-152f-41c2-aaa2-6f5b51f6264c")>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
                Call MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        '''<Studio-Id("05956212-ac64-4ac7-9790-51df10f93b1f")>
        Class InputPort_T61in_Passing_Without_Direction
            Inherits SySimFWK.OInputPort(Of PulsedIn)
            '''<Studio-Id("be153ca4-67f9-4468-9905-638ef6ab6e06")>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
                Call MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        '''<Studio-Id("1b468e81-b66d-4f57-ae2f-f8a14b6471dd")>
        Class InputPort_T62in_Receiving_An_Undefined_Pattern
            Inherits SySimFWK.OInputPort(Of PulsedIn)
            '''<Studio-Id("d8b18a40-1a50-4f4a-830b-0db31e5bd143")>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F13)
                Call MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

    End Class

    '''<Studio-Id=("8f76aa59-cb82-4a9b-8830-d1fb32f4d1ea")>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class F13
        Inherits Simulation_Package.F_Observe_TDP
        Implements OISimDevice
        '''<Studio-Id("acdcdc7d-115d-48e8-9779-76355c0f06ee")>
        Protected WithEvents SimCore As OSimDeviceCore

        '''<Studio-Id("a20d556c-728a-4d61-a1fe-d3cf6ad4429f")>
        <System.ComponentModel.Category("SySim")>
        <System.ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "F13:F_Observe_TDP" Implements OISimDevice.SySimTooltip

        '''<Studio-Id("f49d2a4b-6bd6-460b-aefd-3b1f408342ba")>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            ' The core is created on the first call only, and later calls return the same
            ' instance. The reflection walk and the port lookups therefore run once per device
            ' object.
            If SimCore Is Nothing Then
                ' Assigning the WithEvents field also attaches OnAdvanceTo, OnSimulationStart and
                ' OnSimulationEnd to this core. None of those handlers can fire before GetSimCore
                ' has been called at least once.
                SimCore = New F13_F_Observe_TDP_In_SubS_TDS("SubS_TDS.F13", Me)


                ' The walk starts at the base type and climbs until BaseType returns Nothing. At
                ' each level it sets any property named SimCore, matched in any case and public or
                ' not, so code in the base classes sees the same core as this class. F13's own
                ' SimCore is a field, and GetProperty would not return it anyway.
                Dim T As Type = Me.GetType.BaseType
                Do While T IsNot Nothing
                    Dim Pr As System.Reflection.PropertyInfo = T.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If Pr IsNot Nothing Then
                        Call Pr.SetValue(Me, SimCore, Nothing)
                    End If
                    T = T.BaseType
                Loop

                ' Each member is filled by the name used in the core's constructor. Inputs come
                ' from GetInPorts and the two outputs from GetOutPorts, so a port has to be looked
                ' up in the collection that matches its direction.
                d51out_EST_EfeS_State = SimCore.GetInPorts("d51out_EST_EfeS_State")
                d53out_Report_TDP_Passing_Status = SimCore.GetOutPorts("d53out_Report_TDP_Passing_Status")
                d54out_Report_TDP_Direction = SimCore.GetOutPorts("d54out_Report_TDP_Direction")
                D55in_Con_t_TDP_Delay = SimCore.GetInPorts("D55in_Con_t_TDP_Delay")
                D56in_Con_TDP_Without_Direction = SimCore.GetInPorts("D56in_Con_TDP_Without_Direction")
                D58_Con_t_TDP_Undefined_Delay = SimCore.GetInPorts("D58_Con_t_TDP_Undefined_Delay")
                D63in_Critical_Failure_TDP = SimCore.GetInPorts("D63in_Critical_Failure_TDP")
                T59in_Passing_In_Reference_Direction = SimCore.GetInPorts("T59in_Passing_In_Reference_Direction")
                T60in_Passing_Against_Reference_Direction = SimCore.GetInPorts("T60in_Passing_Against_Reference_Direction")
                T61in_Passing_Without_Direction = SimCore.GetInPorts("T61in_Passing_Without_Direction")
                T62in_Receiving_An_Undefined_Pattern = SimCore.GetInPorts("T62in_Receiving_An_Undefined_Pattern")

            End If
            ' Returns the same core on every call after the first, whether or not this call
            ' created it.
            Return SimCore
        End Function

        '''<Studio-Id("5cf8dbf1-6cc3-4e8f-9f12-19aa0ff43099")>
        Private LastScanTime As System.TimeSpan
        '''<Studio-Id("8fca9e04-0032-4dc2-b0bb-3aa3e9308043")>
        Sub OnAdvanceTo(Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
            ' Every advance builds a fresh Duration and hands it to SMQueueStep along with the
            ' target time Tm. Nothing from earlier calls is carried over in this handler.
            Dim D As New Duration
            SMQueueStep(Tm, D)
        End Sub

        '''<Studio-Id("191fc0dd-a933-4f76-9ca1-6841e5cd9417")>
        Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            ' Start and end of the simulation map onto SMGInitialize(False) and SMGTerminate,
            ' which are called only from these two core event handlers.
            Call SMGInitialize(False)
        End Sub

        '''<Studio-Id("d01a1a98-14db-4502-8d82-43a30842f105")>
        Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            Call SMGTerminate()
        End Sub

    End Class

    '''<Studio-Id=("5d4ec120-6764-4486-bd83-c7e7f544cb18")>
    Public Class F14_F_Monitor_Report_Status_In_SubS_TDS
        Inherits OSimDeviceCore
        '''<Studio-Id("e734d1f7-a4d7-426a-8b63-366ee60265fd")>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim C As OSimDeviceCore = Nothing            'Remove previous bindings
            ' Bind clears this core's existing bindings first, as in F13's core, so the links are
            ' rebuilt on each call.
            Call MyBase.UnBind() '***

            'Bind Ports


            'Bind internal Io Ports
            'Bind with SubProcc
            For Each C In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1gen")
                ' p3inout is joined to the port of the same name on every core registered as
                ' SubS_TDS.F1gen. BindIOPort is used here because this port is two-way, while
                ' F13's core uses BindPort for its one-way outputs.
                Call BindIOPort(C, "p3inout", "p3inout", ErrList)
            Next

        End Sub

        '''<Studio-Id("e2e4b595-3713-4dde-9a72-c92ea4ffe1d4")>
        Public Sub New(N As String, D As F_Monitor_Report_Status)
            ' The model object and the qualified name, which F14.GetSimCore passes as
            ' SubS_TDS.F14, go to the base constructor before any port is created.
            Call MyBase.New(D, N)            'Set SySim StudioId
            Call SetStudioId("67a10ee4-78c9-47d0-bfc8-bf80b744ad9c")

            Dim c1 As Object
            ' p2in, p51in and p52in are inputs, each typed by its own message class. p3inout is
            ' the only two-way port, and the only one this core binds.
            c1 = New InputPort_p2in("p2in", Me, D)
            Call c1.SetStudioId("12370bf6-1d96-4dd7-953f-354cb55c991f")

            Dim c2 As Object
            c2 = New InputOutputPort_p3inout("p3inout", Me, D)
            Call c2.SetStudioId("528ed93b-2344-4179-a400-f37213cde514")

            Dim c3 As Object
            c3 = New InputPort_p51in("p51in", Me, D)
            Call c3.SetStudioId("a85c8aac-6e52-41d3-9364-d3a12f05124a")

            Dim c4 As Object
            c4 = New InputPort_p52in("p52in", Me, D)
            Call c4.SetStudioId("3991122e-9002-459d-ab78-c34c8c07951a")
        End Sub

        '''<Studio-Id("12370bf6-1d96-4dd7-953f-354cb55c991f")>
        Class InputPort_p2in
            Inherits SySimFWK.OInputPort(Of SCI_TDS_Report_TVPS)
            '''<Studio-Id("b6078b6f-d8a9-4d92-8f96-4b33c859f61d")>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F14)
                Call MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        '''<Studio-Id("528ed93b-2344-4179-a400-f37213cde514")>
        Class InputOutputPort_p3inout
            Inherits SySimFWK.OInputOutputPort(Of F_SCI_Specific)
            '''<Studio-Id("37408d5d-2092-4172-8df9-589a82529eb9")>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F14)
                ' MyBase.New has to come first; the two settings after it are applied to a port
                ' that already exists.
                Call MyBase.New(N, Core, PortOwner)
                ' The port is marked for a conjugation check and set as not conjugated, and this
                ' state is fixed at construction before Bind connects it.
                Call MyBase.SetNeedsConjugatedCheck(True)
                Call MyBase.SetConjugated(False)
            End Sub

        End Class

        '''<Studio-Id("a85c8aac-6e52-41d3-9364-d3a12f05124a")>
        Class InputPort_p51in
            Inherits SySimFWK.OInputPort(Of SCI_TDS_Track_Circuits)
            '''<Studio-Id("6ef91ea1-2a2a-4ab8-97fe-af57e666b677")>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F14)
                Call MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        '''<Studio-Id("3991122e-9002-459d-ab78-c34c8c07951a")>
        Class InputPort_p52in
            Inherits SySimFWK.OInputPort(Of SCI_TDS_TDP)
            '''<Studio-Id("d03b4342-e351-41fe-871c-a72fb118a10f")>
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F14)
                Call MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

    End Class

    '''<Studio-Id=("fde604c8-d8d6-4100-abeb-e58c7918a138")>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class F14
        Inherits Simulation_Package.F_Monitor_Report_Status
        Implements OISimDevice
        '''<Studio-Id("81ca4ffc-27f7-4dde-b9f1-bf9abcddc44e")>
        Protected WithEvents SimCore As OSimDeviceCore

        '''<Studio-Id("5849b2bb-eedd-4c24-93ab-44322d2018ed")>
        <System.ComponentModel.Category("SySim")>
        <System.ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "F14:F_Monitor_Report_Status" Implements OISimDevice.SySimTooltip

        '''<Studio-Id("dbdd8bda-85c0-4167-915f-0dcf3deaf0c6")>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                ' The core receives the qualified name SubS_TDS.F14, which is the name other cores
                ' would use to find it through GetAllSimCoreNamed.
                SimCore = New F14_F_Monitor_Report_Status_In_SubS_TDS("SubS_TDS.F14", Me)


                ' This is the same upward walk as in F13, setting any SimCore property on the base
                ' types so they share this core.
                Dim T As Type = Me.GetType.BaseType
                Do While T IsNot Nothing
                    Dim Pr As System.Reflection.PropertyInfo = T.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                    If Pr IsNot Nothing Then
                        Call Pr.SetValue(Me, SimCore, Nothing)
                    End If
                    T = T.BaseType
                Loop

                ' After each lookup, the port is given the signal identifiers it will accept. p2in
                ' takes four, while p3inout, p51in and p52in take one each, and p51in's identifier
                ' is the same as the first one registered on p2in.
                p2in = SimCore.GetInPorts("p2in")
                Call p2in.AddAllowedInputSignal("b4e1a796-0ae4-4fd2-a860-0549bc61db69")
                Call p2in.AddAllowedInputSignal("811b4b77-eeb6-4f88-a072-16c4db414782")
                Call p2in.AddAllowedInputSignal("3c6194b6-5c51-4f34-8e65-6455b0b27b8d")
                Call p2in.AddAllowedInputSignal("8d0bdab7-aa7c-4e10-b66b-9c0d523f5809")
                ' The inout port is fetched with GetInOutPorts, a third lookup kind next to inputs
                ' and outputs, because it was built from OInputOutputPort.
                p3inout = SimCore.GetInOutPorts("p3inout")
                Call p3inout.AddAllowedInputSignal("1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47")
                p51in = SimCore.GetInPorts("p51in")
                Call p51in.AddAllowedInputSignal("b4e1a796-0ae4-4fd2-a860-0549bc61db69")
                p52in = SimCore.GetInPorts("p52in")
                Call p52in.AddAllowedInputSignal("b6d93f3b-74a3-4efd-aee0-f4e78300123d")


            End If
            ' The filters above are registered only when the core is first created, so later calls
            ' return the core without adding them again.
            Return SimCore
        End Function

        '''<Studio-Id("5cf2292c-0621-4b02-bed4-73f1796d4eed")>
        Private LastScanTime As System.TimeSpan
        '''<Studio-Id("ce7bde87-e151-4ffd-8b73-022fbbaa4f4e")>
        Sub OnAdvanceTo(Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
            Dim D As New Duration
            ' This follows the same pattern as F13: a new Duration is made for each advance and
            ' queued with Tm.
            SMQueueStep(Tm, D)
        End Sub

        '''<Studio-Id("32131b8e-dc66-419b-9bfb-285a5a292c83")>
        Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            ' F14's model is initialized with the same False argument that F13 uses.
            Call SMGInitialize(False)
        End Sub

        '''<Studio-Id("307850cb-90a2-4ace-8e3a-021ba508cd28")>
        Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            ' SMGTerminate is reached only through the core's end event, so a device whose
            ' GetSimCore was never called never terminates its model here.
            Call SMGTerminate()
        End Sub

    End Class

End Namespace
