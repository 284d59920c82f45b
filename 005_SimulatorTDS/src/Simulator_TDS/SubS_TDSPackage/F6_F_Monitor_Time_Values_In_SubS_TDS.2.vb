' Wraps the F_Monitor_Time_Values state machine as simulator device F6 and defines the core that
' links it to the other SubS_TDS functions. GetSimCore creates the core on its first call and
' gives it to every base class that has a SimCore property. It then fetches the device's port
' objects from that core by name into the device's fields. SimCore is declared WithEvents, so the
' advance, start and end handlers receive events only after GetSimCore has assigned it. Bind on
' the core clears existing connections and pairs named ports with the F1 to F5 cores found under
' their SubS_TDS names.
Imports Simulation_Package
Imports SySimFWK
Imports EULYNX_Profile
Namespace Simulator_TDS.SubS_TDSPackage
''' <summary>
''' ToolboxItem(true) lets designers that honour System.ComponentModel list the device in their
''' toolbox.
''' </summary>
<System.ComponentModel.ToolboxItem(true)>
Public Class F6
    Inherits F_Monitor_Time_Values
    Implements OISimDevice

    ''' <summary>
    ''' Holds the single core for this device and stays Nothing until GetSimCore runs; the Handles
    ''' clauses below attach only once it is assigned.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' Default tooltip text; the attributes on the property below place it under the SySim category
    ''' in a property grid, where it can be replaced.
    ''' </summary>
    Private _SySimTooltip As String = "F6:F_Monitor_Time_Values"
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
        ' Creation is lazy, so later calls return the same core and the ports are fetched and the
        ' base classes updated only once.
        If SimCore Is Nothing Then
            ' Bind methods find peers by such names through GetAllSimCoreNamed, so this string is
            ' the key that identifies this core.
            SimCore = New F6_F_Monitor_Time_Values_In_SubS_TDS("SubS_TDS.F6", Me)

            'Assign properties to base class
            Dim t As Type = Me.GetType.BaseType
            Do While t IsNot Nothing
                Dim PI As System.Reflection.PropertyInfo = t.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                ' A class without the property yields Nothing and is skipped; the last argument is
                ' Nothing because SimCore takes no index.
                If PI IsNot Nothing Then PI.SetValue(Me, SimCore, Nothing)
                t = t.BaseType
            Loop
            ' Each field is looked up by the name its port was registered under, so these strings
            ' must match the port names exactly.
            d14out_Monitoring_Time = SimCore.GetOutPorts("d14out_Monitoring_Time")
            d16in_Last_Wheel_Out = SimCore.GetInPorts("d16in_Last_Wheel_Out")
            D28in_Con_t_Delay_Of_Notification_Of_Availability = SimCore.GetInPorts("D28in_Con_t_Delay_Of_Notification_Of_Availability")
            D29in_Con_t_Inhibition_Time = SimCore.GetInPorts("D29in_Con_t_Inhibition_Time")
            D32in_Critical_Failure_TVPS = SimCore.GetInPorts("D32in_Critical_Failure_TVPS")
            d51out_EST_EfeS_State = SimCore.GetInPorts("d51out_EST_EfeS_State")
            T37in_Wheel_In = SimCore.GetInPorts("T37in_Wheel_In")
            T38in_Wheel_Out = SimCore.GetInPorts("T38in_Wheel_Out")
            T39in_Undefined_Pattern = SimCore.GetInPorts("T39in_Undefined_Pattern")

        End If
        Return SimCore
    End Function

    ''' <summary>
    ''' Runs on each OnAdvanceTo event from the core with the target simulation time Tm; a new
    ''' Duration is built for every step and passed with Tm to SMQueueStep.
    ''' </summary>
    Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo


        'Call Sub Model Queue Step
        Dim Dur As SMSupport.Duration = New SMSupport.Duration


        SMQueueStep(Tm, Dur)


    End Sub

    Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' Start and end events bracket a run: SMGInitialize(False) is called when the simulation
        ' starts and SMGTerminate when it ends.
        SMGInitialize(False)
    End Sub

    Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub


End Class

    Partial Class F6_F_Monitor_Time_Values_In_SubS_TDS
        Inherits OSimDeviceCore


        ''' <summary>
        ''' For each core that the master lists under a name, BindPort joins one output-port name to
        ''' one input-port name and records problems in ErrList. If no core has that name, the loop
        ''' body never runs and nothing is bound or reported here. UnBind runs first, so calling
        ''' Bind again rebuilds the links instead of adding to them.
        ''' </summary>
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            ' Reused as the loop variable of every For Each below.
            Dim ToOLD As OSimDeviceCore = Nothing 'Holds pointer (OldName) reference
            'Unbind all connected interfaces before binding
            UnBind()

            'Binding 
            For Each ToOLD In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F3")
                ' Pairs F3's d22out_Modification_Time with the delay-of-notification input.
                BindPort(ToOLD, "d22out_Modification_Time", "d28in_Con_t_Delay_Of_Notification_Of_Availability", ErrList)
            Next

            'Binding 
            For Each ToOLD In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1")
                BindPort(ToOLD, "d15out_Con_t_Inhibition_Time", "d29in_Con_t_Inhibition_Time", ErrList)
            Next

            'Binding 
            For Each ToOLD In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F2")
                ' The same port pair is bound to every F2 core and then to every F5 core, so with
                ' one core of each this pair gets two links.
                BindPort(ToOLD, "d14out_Monitoring_Time", "d16in_Last_Wheel_Out", ErrList)
            Next
            For Each ToOLD In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F5")
                BindPort(ToOLD, "d14out_Monitoring_Time", "d16in_Last_Wheel_Out", ErrList)
            Next

            'Binding 
            For Each ToOLD In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F3")
                ' The critical-failure input is paired with the d13out_TVPS_State output of both
                ' F3 and F5.
                BindPort(ToOLD, "d13out_TVPS_State", "d32in_Critical_Failure_TVPS", ErrList)
            Next
            For Each ToOLD In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F5")
                BindPort(ToOLD, "d13out_TVPS_State", "d32in_Critical_Failure_TVPS", ErrList)
            Next

            'Binding 
            For Each ToOLD In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F4")
                ' Both names are d51out_EST_EfeS_State, the same name that GetSimCore passes to
                ' GetInPorts for this device's field.
                BindPort(ToOLD, "d51out_EST_EfeS_State", "d51out_EST_EfeS_State", ErrList)
            Next

            'Binding 
            For Each ToOLD In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F2")
                ' The three pulsed wheel and pattern inputs all take F2 outputs, and the
                ' undefined-pattern input is also bound to F5 below.
                BindPort(ToOLD, "T15out_Wheel_In", "T37in_Wheel_In", ErrList)
            Next

            'Binding 
            For Each ToOLD In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F2")
                BindPort(ToOLD, "T16out_Wheel_Out", "T38in_Wheel_Out", ErrList)
            Next

            'Binding 
            For Each ToOLD In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F2")
                BindPort(ToOLD, "T17out_Undefined_Pattern", "T39in_Undefined_Pattern", ErrList)
            Next
            For Each ToOLD In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F5")
                BindPort(ToOLD, "T17out_Undefined_Pattern", "T39in_Undefined_Pattern", ErrList)
            Next
        End Sub
#Region " -- Output Interfaces -- "
        ''' <summary>
        ''' Indicates the status of Monitoring of Time values
        ''' </summary>
        ''' <remarks></remarks>
        Public Class OutputPort_d14out_Monitoring_Time
            Inherits OOutputPort(Of Boolean)
            ''' <summary>
            ''' A Boolean output owned by F6; its name N is the key GetSimCore uses to find it, and
            ''' SetStudioId tags it with a fixed id.
            ''' </summary>
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F6)
                MyBase.New(N, Core, PortOwner)
                SetStudioId("cab665be-e33e-4cd4-9836-6625c7621a9a")
            End Sub

        End Class

#End Region

#Region "-- Input Interfaces --"

        ''' <summary>
        ''' Each input class below sets the value type and makes F6 the owner: Boolean for flags,
        ''' Integer for the two configuration parameters, String for the EST EfeS state and
        ''' Data_Types.PulsedIn for the T inputs.
        ''' </summary>
        Public Class InputPort_d16in_Last_Wheel_Out
            Inherits OInputPort(Of Boolean)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F6)
                MyBase.New(N, Core, PortOwner)
                SetStudioId("3446af4d-db36-4a8b-9d69-c3c3f888eb95")
            End Sub
        End Class

        ''' <summary>
        ''' Permanent input: Configurable Parameter interface represents waiting time before confirming the last wheel is out
        ''' </summary>
        ''' <remarks></remarks>
        Public Class InputPort_D28in_Con_t_Delay_Of_Notification_Of_Availability
            Inherits OInputPort(Of Integer)
            ''' <summary>
            ''' The Integer value comes from whichever peer output Bind pairs with this port.
            ''' </summary>
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F6)
                MyBase.New(N, Core, PortOwner)
                SetStudioId("d46a4546-2e1b-4d6f-bd4e-71da3e8d1aa1")

            End Sub
        End Class

        ''' <summary>
        ''' Permanent input: Configurable Parameter shows the inhibition time: set on TC > 0
        ''' </summary>
        ''' <remarks></remarks>
        Public Class InputPort_D29in_Con_t_Inhibition_Time
            Inherits OInputPort(Of Integer)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F6)
                MyBase.New(N, Core, PortOwner)
                SetStudioId("69b63832-c15d-4f89-b191-cf28385bce79")

            End Sub
        End Class


        ''' <summary>
        ''' Receive TVPS state
        ''' </summary>
        ''' <remarks></remarks>
        Public Class InputPort_D32in_Critical_Failure_TVPS
            Inherits OInputPort(Of Boolean)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F6)
                MyBase.New(N, Core, PortOwner)
                SetStudioId("67c9d18a-15b1-4e92-abe4-11f22fc2e5f2")
            End Sub
        End Class


        Public Class InputPort_d51out_EST_EfeS_State
            Inherits OInputPort(Of String)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F6)
                MyBase.New(N, Core, PortOwner)
                SetStudioId("81bb1c15-4dae-4521-baa8-db7cf9bfdfdc")
            End Sub
        End Class

        ''' <summary>
        ''' Receive detection wheel in event
        ''' </summary>
        ''' <remarks></remarks>
        Public Class InputPort_T37in_Wheel_In
            Inherits OInputPort(Of Data_Types.PulsedIn)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F6)
                MyBase.New(N, Core, PortOwner)
                SetStudioId("8b1dc10a-df4d-44eb-865b-7800e21cce21")
            End Sub
        End Class

        ''' <summary>
        ''' No detection wheel event
        ''' </summary>
        ''' <remarks></remarks>
        Public Class InputPort_T38in_Wheel_Out
            Inherits OInputPort(Of Data_Types.PulsedIn)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F6)
                MyBase.New(N, Core, PortOwner)
                SetStudioId("5fc4e10c-66aa-4dc5-93b8-8cdba29ee2e2")
            End Sub
        End Class

        ''' <summary>
        ''' Receive pattern recognized unique identifier.
        ''' The identifier is the same of the EULYNX defined element and it is a parametric number insetted into the DataType.
        ''' </summary>
        ''' <remarks></remarks>
        Public Class InputPort_T39in_Undefined_Pattern
            Inherits OInputPort(Of Data_Types.PulsedIn)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F6)
                MyBase.New(N, Core, PortOwner)
                ' Same pattern as the other inputs; only the value type and the studio id differ.
                SetStudioId("4228635d-af74-4c60-989b-1b81dfca9525")
            End Sub
        End Class

#End Region

    End Class

End Namespace
