' Wraps the F_Perform_FC_P_Or_FC_P_A state machine as simulator device F7 and defines the core
' that owns its ports and wiring. The core constructor creates all fifteen ports on the core.
' GetSimCore then creates that core once, gives it to every base class with a SimCore property,
' fetches each port back by name into the device's fields and registers the allowed signals on
' p8in. Bind clears existing links and pairs F7's five output ports with inputs on F1, F3, F4 and
' F5. Through the WithEvents core, each advance event queues a step of the state machine, and the
' start and end events initialize and terminate it.
Imports Simulation_Package
Imports SySimFWK
Imports EULYNX_Profile
Namespace Simulator_TDS.SubS_TDSPackage
<System.ComponentModel.ToolboxItem(true)>
Public Class F7
    Inherits F_Perform_FC_P_Or_FC_P_A
    Implements OISimDevice

    ''' <summary>
    ''' Declared WithEvents so that the Handles clauses below subscribe as soon as GetSimCore
    ''' assigns the core.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "F7:F_Perform_FC_P_Or_FC_P_A"
    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")> Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property
    Dim LastScanTime As System.TimeSpan


    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' This branch runs only on the first call; the core and its port fields are built once,
        ' and the same core is returned afterwards.
        If SimCore Is Nothing Then
            ' Passing Me meets the core constructor's need for an owner that really is an F7,
            ' because every port constructor takes an F7.
            SimCore = New F7_F_Perform_FC_P_Or_FC_P_A_In_SubS_TDS("SubS_TDS.F7", Me)

            'Assign properties to base class
            Dim t As Type = Me.GetType.BaseType
            Do While t IsNot Nothing
                Dim PI As System.Reflection.PropertyInfo = t.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                If PI IsNot Nothing Then PI.SetValue(Me, SimCore, Nothing)
                t = t.BaseType
            Loop
            d18out_Perform_FC_P_or_FC_A = SimCore.GetOutPorts("d18out_Perform_FC_P_or_FC_A")
            d19out_Process_State = SimCore.GetOutPorts("d19out_Process_State")
            D30in_Con_t_Max_FC_P_or_FC_P_A = SimCore.GetInPorts("D30in_Con_t_Max_FC_P_or_FC_P_A")
            D31in_Con_t_Min_FC_P_or_FC_P_A = SimCore.GetInPorts("D31in_Con_t_Min_FC_P_or_FC_P_A")
            D32in_Critical_Failure_TVPS = SimCore.GetInPorts("D32in_Critical_Failure_TVPS")
            ' p4out, p86out and p87out are the outputs that Bind connects to F1 and F5.
            p4out = SimCore.GetOutPorts("p4out")
            p86out = SimCore.GetOutPorts("p86out")
            p87out = SimCore.GetOutPorts("p87out")
            p8in = SimCore.GetInPorts("p8in")
            ' These five calls run right after p8in is fetched, so the port must already exist on
            ' the core; each adds one fixed id to p8in's allowed input signals.
            p8in.AddAllowedInputSignal("c2bdf4b7-c8e5-479e-8219-b709b1cb9588")
            p8in.AddAllowedInputSignal("f496bcb5-6e3e-4326-b276-33ea813effa2")
            p8in.AddAllowedInputSignal("045b3b5f-d4ac-4f78-8b41-4e8829d96a69")
            p8in.AddAllowedInputSignal("3cca6017-6dc6-4146-8698-fb63f7155403")
            p8in.AddAllowedInputSignal("251f7306-bf23-419e-bfe1-c726b50e7a4b")
            T39in_Undefined_Pattern = SimCore.GetInPorts("T39in_Undefined_Pattern")
            T40in_Sweeping_Successful = SimCore.GetInPorts("T40in_Sweeping_Successful")
            T42in_In_Permitted_Wheel = SimCore.GetInPorts("T42in_In_Permitted_Wheel")
            T43in_Out_Not_Permitted_Wheel = SimCore.GetInPorts("T43in_Out_Not_Permitted_Wheel")
            T44in_Out_Permitted_Wheel = SimCore.GetInPorts("T44in_Out_Permitted_Wheel")
            T88in_In_Not_Permitted_Wheel = SimCore.GetInPorts("T88in_In_Not_Permitted_Wheel")

        End If
        Return SimCore
    End Function

    ''' <summary>
    ''' Runs on each OnAdvanceTo event with the target time Tm and passes Tm and a new Duration to
    ''' SMQueueStep.
    ''' </summary>
    Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo


        'Call Sub Model Queue Step
        Dim Dur As SMSupport.Duration = New SMSupport.Duration


        SMQueueStep(Tm, Dur)


    End Sub

    ''' <summary>
    ''' Calls SMGInitialize(False) when the simulation starts, before any advance events are
    ''' handled.
    ''' </summary>
    Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    ''' <summary>
    ''' Calls SMGTerminate when the simulation ends.
    ''' </summary>
    Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub


End Class

    ''' <summary>
    ''' Owns F7's ports and connects them to the other SubS_TDS cores.
    ''' </summary>
    Public Class F7_F_Perform_FC_P_Or_FC_P_A_In_SubS_TDS
        Inherits OSimDeviceCore


        ''' <summary>
        ''' Rebuilds every link from scratch, since UnBind first drops earlier connections. Each For
        ''' Each visits every core the master lists under one name, and BindPort pairs the named F7
        ''' output with the named peer input, logging failures in ErrList. One output can fan out:
        ''' d18out reaches F3, F4 and F5, so with one core of each it gets three links, and with
        ''' none it gets no links and no error from this code.
        ''' </summary>
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            ' Reused as the loop variable of every For Each below.
            Dim ToOLD As OSimDeviceCore = Nothing 'Holds pointer (OldName) reference
            'Unbind all connected interfaces before binding
            UnBind()

            'Binding 
            For Each ToOLD In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F3")
                BindPort(ToOLD, "d18out_Perform_FC_P_or_FC_A", "d18in_Perform_FC_P_Or_FC_P_A", ErrList)
            Next
            For Each ToOLD In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F4")
                BindPort(ToOLD, "d18out_Perform_FC_P_or_FC_A", "d18in_Perform_FC_P_Or_FC_P_A", ErrList)
            Next
            For Each ToOLD In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F5")
                BindPort(ToOLD, "d18out_Perform_FC_P_or_FC_A", "d18in_Perform_FC_P_Or_FC_P_A", ErrList)
            Next

            'Binding 
            For Each ToOLD In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F3")
                ' The process state goes to F3 and F5 only, not to F4.
                BindPort(ToOLD, "d19out_Process_State", "d19in_Process_State", ErrList)
            Next
            For Each ToOLD In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F5")
                BindPort(ToOLD, "d19out_Process_State", "d19in_Process_State", ErrList)
            Next

            'Binding 
            For Each ToOLD In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1")
                ' p4out reaches F1 only, while p86out and p87out below reach F5 only.
                BindPort(ToOLD, "p4out", "p4in", ErrList)
            Next

            'Binding 
            For Each ToOLD In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F5")
                BindPort(ToOLD, "p86out", "p86in", ErrList)
            Next

            'Binding 
            For Each ToOLD In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F5")
                BindPort(ToOLD, "p87out", "p87in", ErrList)
            Next
        End Sub

        ''' <summary>
        ''' Creates the core for device D under name N and creates every port on it. D is typed as
        ''' the base state machine, but each port constructor takes an F7, so D is converted on the
        ''' way in and must be an F7 at run time.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal D As F_Perform_FC_P_Or_FC_P_A)
            MyBase.New(D, N)
            SetStudioId("b7424940-f35c-4445-ab12-81592a0b1544")
            ' The new port is not kept in a variable; GetSimCore later finds it by the name given
            ' here, so that name must match the lookup strings. CObj makes the SetStudioId call
            ' late-bound, so it is resolved at run time on the port object.
            Call CObj(New OutputPort_d18out_Perform_FC_P_or_FC_A("d18out_Perform_FC_P_or_FC_A", Me, D)).SetStudioId("440e267a-e1e3-4f0e-89f2-ec971dc29a76")
            Call CObj(New OutputPort_d19out_Process_State("d19out_Process_State", Me, D)).SetStudioId("6f3f4f77-b0f0-4745-89ac-a13c8e05c853")
            Call CObj(New InputPort_D30in_Con_t_Max_FC_P_or_FC_P_A("D30in_Con_t_Max_FC_P_or_FC_P_A", Me, D)).SetStudioId("5f130358-71f9-4eed-9c3c-558be98ec378")
            Call CObj(New InputPort_D31in_Con_t_Min_FC_P_or_FC_P_A("D31in_Con_t_Min_FC_P_or_FC_P_A", Me, D)).SetStudioId("93a3a4dd-727e-4e2b-a3ef-fb2fef9c2832")
            Call CObj(New InputPort_D32in_Critical_Failure_TVPS("D32in_Critical_Failure_TVPS", Me, D)).SetStudioId("3fdf387c-a66e-4ff9-b15d-3d6d39f95195")
            Call CObj(New OutputPort_p4out("p4out", Me, D)).SetStudioId("8e6b2c48-270e-466a-aebd-2f6f018f3142")
            Call CObj(New OutputPort_p86out("p86out", Me, D)).SetStudioId("c6504307-b9cd-4a96-9c74-61379854f93e")
            Call CObj(New OutputPort_p87out("p87out", Me, D)).SetStudioId("d1b537c1-ab0d-4c43-b393-1ed660685183")
            Call CObj(New InputPort_p8in("p8in", Me, D)).SetStudioId("8faa6a85-d7f7-4ad1-83db-7b6c468a4301")
            Call CObj(New InputPort_T39in_Undefined_Pattern("T39in_Undefined_Pattern", Me, D)).SetStudioId("42bd484a-d6d4-4863-9ebb-d47858b6bdab")
            Call CObj(New InputPort_T40in_Sweeping_Successful("T40in_Sweeping_Successful", Me, D)).SetStudioId("8e1e07e1-4b3a-42c8-aa30-ad271685b513")
            Call CObj(New InputPort_T42in_In_Permitted_Wheel("T42in_In_Permitted_Wheel", Me, D)).SetStudioId("07ca62d2-889e-4973-9a5c-3058b57975f5")
            Call CObj(New InputPort_T43in_Out_Not_Permitted_Wheel("T43in_Out_Not_Permitted_Wheel", Me, D)).SetStudioId("bfb1d2c7-4bd8-40f9-abd5-63512c9921fb")
            Call CObj(New InputPort_T44in_Out_Permitted_Wheel("T44in_Out_Permitted_Wheel", Me, D)).SetStudioId("1159b066-6498-4e99-b108-48f35cb910c7")
            Call CObj(New InputPort_T88in_In_Not_Permitted_Wheel("T88in_In_Not_Permitted_Wheel", Me, D)).SetStudioId("048b4865-e928-4455-a542-ad4608644010")
        End Sub

#Region " -- Output Interfaces -- "
        ''' <summary>
        ''' Each output class fixes the value type and makes F7 the owner; this one carries a
        ''' Boolean.
        ''' </summary>
        Public Class OutputPort_d18out_Perform_FC_P_or_FC_A
            Inherits OOutputPort(Of Boolean)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        ''' <summary>
        ''' Current status of the sub-object Ttd
        ''' </summary>
        ''' <remarks></remarks>
        Public Class OutputPort_d19out_Process_State
            Inherits OOutputPort(Of String)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

#End Region

#Region "-- Input Interfaces --"

        ''' <summary>
        ''' Permanent input: Configurable Parameter interface contains a value (seconds) which represents Maximum time value for checking that FC P or A has been correctly performed.
        ''' </summary>
        ''' <remarks></remarks>
        Public Class InputPort_D30in_Con_t_Max_FC_P_or_FC_P_A
            Inherits OInputPort(Of Integer)
            ''' <summary>
            ''' The maximum and minimum limits arrive as two separate Integer inputs from whatever
            ''' peers are bound to them.
            ''' </summary>
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
                MyBase.New(N, Core, PortOwner)

            End Sub
        End Class

        ''' <summary>
        ''' Permanent input: Configurable Parameter interface contains a value (seconds) which represents Minimum time value for checking that FC P or A has been correctly performed.
        ''' </summary>
        ''' <remarks></remarks>
        Public Class InputPort_D31in_Con_t_Min_FC_P_or_FC_P_A
            Inherits OInputPort(Of Integer)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
                MyBase.New(N, Core, PortOwner)

            End Sub
        End Class

        ''' <summary>
        ''' Receive TVPS state
        ''' </summary>
        ''' <remarks></remarks>
        Public Class InputPort_D32in_Critical_Failure_TVPS
            Inherits OInputPort(Of Boolean)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class


        ''' <summary>
        ''' Send FC P command to the function F1
        ''' </summary>
        ''' <remarks></remarks>
        Public Class OutputPort_p4out
            Inherits OOutputPort(Of Simulation_Package.Perform_FC)
            ''' <summary>
            ''' Carries Simulation_Package.Perform_FC values; Bind pairs this port with p4in on F1.
            ''' </summary>
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' Send a Report Change trigger to the object I_SS_TDS.
        ''' </summary>
        ''' <remarks></remarks>
        Public Class OutputPort_p86out
            Inherits OOutputPort(Of Simulation_Package.Report_Change_Trigger)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' Send a Report Reason for Change event to the object I_SS_TDS.
        ''' </summary>
        ''' <remarks></remarks>
        Public Class OutputPort_p87out
            Inherits OOutputPort(Of Simulation_Package.ReportReasonForFailure)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class


        ''' <summary>
        ''' Receive request from the other objects.
        ''' The request is  Request R from F1, F2, F3, F4.
        ''' </summary>
        ''' <remarks></remarks>
        Public Class InputPort_p8in
            Inherits OInputPort(Of Simulation_Package.Perform_FC_P_Or_FC_P_A)
            ''' <summary>
            ''' Typed as Perform_FC_P_Or_FC_P_A; the allowed input signals are added to this port in
            ''' GetSimCore, not here.
            ''' </summary>
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' The pulsed T inputs below all use Data_Types.PulsedIn, and none of them is paired in
        ''' this core's Bind.
        ''' </summary>
        Public Class InputPort_T39in_Undefined_Pattern
            Inherits OInputPort(Of Data_Types.PulsedIn)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T40in_Sweeping_Successful
            Inherits OInputPort(Of Data_Types.PulsedIn)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T42in_In_Permitted_Wheel
            Inherits OInputPort(Of Data_Types.PulsedIn)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T43in_Out_Not_Permitted_Wheel
            Inherits OInputPort(Of Data_Types.PulsedIn)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T44in_Out_Permitted_Wheel
            Inherits OInputPort(Of Data_Types.PulsedIn)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' Receive wheel in out not permitted
        ''' </summary>
        ''' <remarks></remarks>
        Public Class InputPort_T88in_In_Not_Permitted_Wheel
            Inherits OInputPort(Of Data_Types.PulsedIn)
            ''' <summary>
            ''' Same pattern as the other pulsed inputs; only the port name differs.
            ''' </summary>
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F7)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

#End Region

    End Class

End Namespace
