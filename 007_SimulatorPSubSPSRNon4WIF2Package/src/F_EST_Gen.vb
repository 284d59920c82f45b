' A control that drives the EST EfeS state machine from simulation events. GetSimCore lazily
' builds the matching core, copies it into every base class's SimCore property, and fetches each
' named port into inherited fields. It also registers which input signals the two in/out ports
' accept. Once the core is assigned, its events run the state machine: start initializes it, each
' advance queues a step, and end terminates it. GetSimCore therefore has to run before the
' simulation starts, or no handler is attached.
Imports SySimFWK
Imports SMSupport
Imports Simulation_Package
Imports System.Windows.Forms
Imports SimulSystem

<System.ComponentModel.ToolboxItem(True)>
Public Class F_EST_Gen
 Inherits Simulation_Package.F_EST_EfeS
    Implements SySimFWK.OISimDevice

    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")> Public Property SySimTooltip As String = "F_EST_Gen:F_EST_EfeS"


    ''' <summary>
    ''' Because the field is WithEvents, assigning it in GetSimCore is what attaches the Handles
    ''' methods below.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New F_EST_Gen_F_EST_EfeS_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.F_EST_Gen", Me)
            ' it is NECESSARY to establish SimCore backreference in sim core hierarchy to this control in all classes from actual to base F_EST_EfeS
            Dim ThisType As Type
            Dim SimCoreProperty As Reflection.PropertyInfo
            ThisType = Me.GetType
            Dim CurrentType As Type
            CurrentType = ThisType.BaseType
            Do Until CurrentType Is Nothing
                ' The walk goes from the immediate base class up to Object. Each class level that
                ' exposes a SimCore property gets this same core.
                SimCoreProperty = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            Loop

            ' Each string must equal the name given to that port in the core's constructor,
            ' because lookup is by name. Renaming a port means changing both places.
            D20in_Con_MDM_Used = SimCore.GetInPorts("D20in_Con_MDM_Used")
            D21in_Con_tmax_No_Maintenance = SimCore.GetInPorts("D21in_Con_tmax_No_Maintenance")
            d51out_EST_EfeS_State = SimCore.GetOutPorts("d51out_EST_EfeS_State")
            d52out_EST_EfeS_init_SubState = SimCore.GetOutPorts("d52out_EST_EfeS_init_SubState")
            p2inout = SimCore.GetInOutPorts("p2inout")
            ' Each in/out port gets four identifiers registered as allowed input signals: four for
            ' p2inout here and four for p3inout below.
            p2inout.AddAllowedInputSignal("4cbf9fcc-c130-4977-9da7-78ce482af7e0")
            p2inout.AddAllowedInputSignal("d803971d-349b-416b-954b-4a23407817d3")
            p2inout.AddAllowedInputSignal("3f7ce166-2108-410d-8016-aa06ec1f935e")
            p2inout.AddAllowedInputSignal("f9c3330c-5b9a-46fc-b4d3-866c48edbe02")

            p3inout = SimCore.GetInOutPorts("p3inout")
            p3inout.AddAllowedInputSignal("0937d145-a58e-4ddd-886d-cb12fe5fd0eb")
            p3inout.AddAllowedInputSignal("a9926753-601e-4061-81e7-39f4d179e28f")
            p3inout.AddAllowedInputSignal("bc8e2ca2-2c25-4585-ba3b-ec695bccfc35")
            p3inout.AddAllowedInputSignal("00d06ee8-baf4-4b23-9d5a-05d4708efcf0")

            ' The T-prefixed inputs are the PulsedIn ports declared by the core.
            T1in_Power_On_Detected = SimCore.GetInPorts("T1in_Power_On_Detected")
            T2in_Power_Off_Detected = SimCore.GetInPorts("T2in_Power_Off_Detected")
            T3in_Reset = SimCore.GetInPorts("T3in_Reset")
            T4in_Booted = SimCore.GetInPorts("T4in_Booted")
            T5in_SIL_Not_Fulfilled = SimCore.GetInPorts("T5in_SIL_Not_Fulfilled")
            T7in_Invalid_Or_Missing_Basic_Data = SimCore.GetInPorts("T7in_Invalid_Or_Missing_Basic_Data")
        End If

        Return SimCore
    End Function

    Private LastScanTime As TimeSpan
    ''' <summary>
    ''' Each time the core advances to time Tm, a new Duration is built and passed with Tm to
    ''' SMQueueStep.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim C As Duration
        C = New Duration
        SMQueueStep(Tm, C)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart

        ' The state machine is initialized with the argument False when the simulation starts.
        SMGInitialize(False)

    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd

        ' The state machine is terminated when the simulation ends.
        SMGTerminate()

    End Sub

End Class 'F_EST_Gen
