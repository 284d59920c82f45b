' Connects one simulation device to the SySimFWK framework. The inner core class creates the
' device's named, typed ports and, in Bind, connects them by name to the cores of other devices.
' The partial device class creates that core on first request and hands the same core to any
' SimCore property on its base types. It then copies each port onto its own fields and limits
' which input signals the two in-out ports accept. Core events for start, time advance and end
' call the state-machine routines SMGInitialize, SMQueueStep and SMGTerminate, so GetSimCore must
' have run before the ports or these handlers can be used.
Imports System.ComponentModel
Imports SySimFWK
Namespace Simulator_TDS.SubS_TDSPackage
Public Class F2gen_F_EST_EfeS_In_SubS_TDS
    Inherits OSimDeviceCore
#Region "Bind()"
    ''' <summary>
    ''' Rebuilds this core's connections. Each loop fetches every core registered under a qualified
    ''' name and binds one local port to a port on it, reporting problems into ErrList. A name that
    ''' matches no core leaves its loop empty, and nothing is bound for it.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim C As OSimDeviceCore = Nothing
        ' Runs before any BindPort call, so each Bind starts from this core's unbound state.
        UnBind()

        'Reconstruct the following list using the Connect Dialog
        '----------------------------------------------------------------------------------------------------------------------
        For Each C In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F11")
            BindPort(C, "d51out_EST_EfeS_State", "d51out_EST_EfeS_State", ErrList)
        Next
        For Each C In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F13")
            BindPort(C, "d51out_EST_EfeS_State", "d51out_EST_EfeS_State", ErrList)
        Next
        For Each C In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1")
            BindPort(C, "d51out_EST_EfeS_State", "d51out_EST_EfeS_State", ErrList)
        Next
        For Each C In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F4")
            BindPort(C, "d51out_EST_EfeS_State", "d51out_EST_EfeS_State", ErrList)
        Next
        For Each C In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F6")
            BindPort(C, "d51out_EST_EfeS_State", "d51out_EST_EfeS_State", ErrList)
        Next
        ' Unlike the five loops above, which bind to a port of the same name, this one binds the
        ' state output to the port "inp" on Gen_d51.
        For Each C In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.Gen_d51")
            BindPort(C, "d51out_EST_EfeS_State", "inp", ErrList)
        Next
        ' This is the only binding made for the init-substate output.
        For Each C In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.Gen_d52")
            BindPort(C, "d52out_EST_EfeS_init_SubState", "inp", ErrList)
        Next
        ' In-out ports use BindIOPort. p2inout binds to a port of the same name, but p3inout binds
        ' to "SMI_Gen" on H1.
        For Each C In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1gen")
            BindIOPort(C, "p2inout", "p2inout", ErrList)
        Next
        For Each C In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.H1")
            BindIOPort(C, "p3inout", "SMI_Gen", ErrList)
        Next

    End Sub
#End Region
    ''' <summary>
    ''' Each port is built with this core as its owner core, and the port names given here must
    ''' match the strings used in Bind and in F2gen.GetSimCore. Call CObj(...) lets SetStudioId run
    ''' on the new port without keeping a variable. Note that MyBase.New takes the device first and
    ''' the name second.
    ''' </summary>
    Public Sub New(N As String, D As Simulation_Package.F_EST_EfeS)
        ' The port constructors below take an F2gen, while D is declared as F_EST_EfeS. The
        ' implicit narrowing therefore requires D to actually be an F2gen at run time.
        MyBase.New(D, N)
        SetStudioId("9da7248a-341e-4ad9-b022-fd4e28e33e85")
        Call CObj(New InputPort_D20in_Con_MDM_Used("D20in_Con_MDM_Used", Me, D)).SetStudioId("11c13624-62f1-424c-a41d-74b716f866bd")
        Call CObj(New InputPort_D21in_Con_tmax_No_Maintenance("D21in_Con_tmax_No_Maintenance", Me, D)).SetStudioId("f8ddb7c2-7c80-4f27-beec-5a43cd4421d7")
        Call CObj(New OutputPort_d51out_EST_EfeS_State("d51out_EST_EfeS_State", Me, D)).SetStudioId("a8cb707d-36ec-4bb3-8e9a-87fdea6540f2")
        Call CObj(New OutputPort_d52out_EST_EfeS_init_SubState("d52out_EST_EfeS_init_SubState", Me, D)).SetStudioId("e47c5c7d-b863-427d-a5b6-eb414ecf8b3e")
        Call CObj(New InputOutputPort_p2inout("p2inout", Me, D)).SetStudioId("8a02c49b-66fc-4b49-b12c-ea71017b5187")
        Call CObj(New InputOutputPort_p3inout("p3inout", Me, D)).SetStudioId("fc949ff2-7b73-49af-89b1-e2c4e0246ee1")
        Call CObj(New InputPort_T1in_Power_On_Detected("T1in_Power_On_Detected", Me, D)).SetStudioId("d2cf7de6-1487-4a82-b760-52918b3c906b")
        Call CObj(New InputPort_T2in_Power_Off_Detected("T2in_Power_Off_Detected", Me, D)).SetStudioId("a0f0d846-0a53-4794-a577-f06412c022c9")
        Call CObj(New InputPort_T3in_Reset("T3in_Reset", Me, D)).SetStudioId("58b9d48d-4014-42a7-8bbe-37664217881e")
        Call CObj(New InputPort_T4in_Booted("T4in_Booted", Me, D)).SetStudioId("a898e4bb-7f2d-4a0f-8a67-55b6eeb95d22")
        Call CObj(New InputPort_T5in_SIL_Not_Fulfilled("T5in_SIL_Not_Fulfilled", Me, D)).SetStudioId("dd82cbdd-9123-4217-a5c3-422958c71fa7")
        Call CObj(New InputPort_T7in_Invalid_Or_Missing_Basic_Data("T7in_Invalid_Or_Missing_Basic_Data", Me, D)).SetStudioId("69773655-9e2c-4593-b1b8-19372f9299dc")
    End Sub
''' <summary>
''' Every nested port class only forwards to its generic base and fixes the value type, Boolean here
''' and Integer for D21in. The output ports below carry String.
''' </summary>
Public Class InputPort_D20in_Con_MDM_Used
    Inherits OInputPort(Of Boolean)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F2gen)
        MyBase.New(N, Core, PortOwner)
    End Sub
End Class
Public Class InputPort_D21in_Con_tmax_No_Maintenance
    Inherits OInputPort(Of Integer)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F2gen)
        MyBase.New(N, Core, PortOwner)
    End Sub
End Class
Public Class OutputPort_d51out_EST_EfeS_State
    Inherits OOutputPort(Of String)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F2gen)
        MyBase.New(N, Core, PortOwner)
    End Sub
End Class
Public Class OutputPort_d52out_EST_EfeS_init_SubState
    Inherits OOutputPort(Of String)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F2gen)
        MyBase.New(N, Core, PortOwner)
    End Sub
End Class
Public Class InputOutputPort_p2inout
    Inherits OInputOutputPort(Of Simulation_Package.EST_SCI_GEN)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F2gen)
        MyBase.New(N, Core, PortOwner)
        ' Both in-out ports request the conjugation check, but only p2inout is marked conjugated.
        ' p3inout sets it to False.
        SetNeedsConjugatedCheck(True)
        SetConjugated(True)
    End Sub
End Class
Public Class InputOutputPort_p3inout
    Inherits OInputOutputPort(Of Simulation_Package.EST_SMI_GEN)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F2gen)
        MyBase.New(N, Core, PortOwner)
        SetNeedsConjugatedCheck(True)
        SetConjugated(False)
    End Sub
End Class
''' <summary>
''' The six T-ports all use the EULYNX PulsedIn type and differ only in name.
''' </summary>
Public Class InputPort_T1in_Power_On_Detected
    Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F2gen)
        MyBase.New(N, Core, PortOwner)
    End Sub
End Class
Public Class InputPort_T2in_Power_Off_Detected
    Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F2gen)
        MyBase.New(N, Core, PortOwner)
    End Sub
End Class
Public Class InputPort_T3in_Reset
    Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F2gen)
        MyBase.New(N, Core, PortOwner)
    End Sub
End Class
Public Class InputPort_T4in_Booted
    Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F2gen)
        MyBase.New(N, Core, PortOwner)
    End Sub
End Class
Public Class InputPort_T5in_SIL_Not_Fulfilled
    Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F2gen)
        MyBase.New(N, Core, PortOwner)
    End Sub
End Class
Public Class InputPort_T7in_Invalid_Or_Missing_Basic_Data
    Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F2gen)
        MyBase.New(N, Core, PortOwner)
    End Sub
End Class
End Class
<ToolboxItem(True)>
Partial Public Class F2gen
    Inherits Simulation_Package.F_EST_EfeS
    Implements OISimDevice

    ''' <summary>
    ''' The initial value is shown as the toolbox tooltip and can be edited under the SySim
    ''' category.
    ''' </summary>
    <Category("SySim")>
    <Description("Control Tooltip")>
    Public Property SySimTooltip As String = "F2gen:F_EST_EfeS"                         'Provides tooltip for the device as it initially appears in the toolbox

#Region "GetSimCore <Do Not Change>"
    ''' <summary>
    ''' Creates the core once and returns the cached instance on every later call. The port fields
    ''' are assigned only inside this first-call block.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore

        If SimCore Is Nothing Then
            ' Other cores find this one by the name "SubS_TDS.F2gen" through GetAllSimCoreNamed.
            ' The value D passed is this device, which meets the F2gen requirement of the port
            ' constructors.
            SimCore = New F2gen_F_EST_EfeS_In_SubS_TDS("SubS_TDS.F2gen", Me)     'OSimDeviceCoreG from OUP model
            ' Walks up the inheritance chain. On each base type it looks up a property named
            ' SimCore, ignoring case and allowing non-public members, and sets it to the new core
            ' so base-class code shares the same instance.
            Dim MyT As Type = Me.GetType().BaseType                             'Propagation of all OSimDeviceCoreG based cores by base classes 
            Do While MyT IsNot Nothing
                Dim PI As System.Reflection.PropertyInfo = MyT.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                ' Types without such a property are skipped. The loop stops once BaseType returns
                ' Nothing past Object.
                If PI IsNot Nothing Then PI.SetValue(Me, SimCore, Nothing)
                MyT = MyT.BaseType
            Loop
            'Map ports from OUP with code
            '----------------------------------------------------------------------------------------------------------------------
            D20in_Con_MDM_Used = SimCore.GetInPorts("D20in_Con_MDM_Used")
            ' Each lookup uses the exact string the core constructor gave the port. A mismatched
            ' name would leave the field without the port it should map to.
            D21in_Con_tmax_No_Maintenance = SimCore.GetInPorts("D21in_Con_tmax_No_Maintenance")
            d51out_EST_EfeS_State = SimCore.GetOutPorts("d51out_EST_EfeS_State")
            d52out_EST_EfeS_init_SubState = SimCore.GetOutPorts("d52out_EST_EfeS_init_SubState")
            p2inout = SimCore.GetInOutPorts("p2inout")
            ' The in-out ports are given an explicit set of accepted input signal ids, four for
            ' p2inout and four for p3inout.
            p2inout.AddAllowedInputSignal("4cbf9fcc-c130-4977-9da7-78ce482af7e0")
            p2inout.AddAllowedInputSignal("d803971d-349b-416b-954b-4a23407817d3")
            p2inout.AddAllowedInputSignal("3f7ce166-2108-410d-8016-aa06ec1f935e")
            p2inout.AddAllowedInputSignal("f9c3330c-5b9a-46fc-b4d3-866c48edbe02")
            p3inout = SimCore.GetInOutPorts("p3inout")
            p3inout.AddAllowedInputSignal("0937d145-a58e-4ddd-886d-cb12fe5fd0eb")
            p3inout.AddAllowedInputSignal("a9926753-601e-4061-81e7-39f4d179e28f")
            p3inout.AddAllowedInputSignal("bc8e2ca2-2c25-4585-ba3b-ec695bccfc35")
            p3inout.AddAllowedInputSignal("00d06ee8-baf4-4b23-9d5a-05d4708efcf0")
            T1in_Power_On_Detected = SimCore.GetInPorts("T1in_Power_On_Detected")
            T2in_Power_Off_Detected = SimCore.GetInPorts("T2in_Power_Off_Detected")
            T3in_Reset = SimCore.GetInPorts("T3in_Reset")
            T4in_Booted = SimCore.GetInPorts("T4in_Booted")
            T5in_SIL_Not_Fulfilled = SimCore.GetInPorts("T5in_SIL_Not_Fulfilled")
            T7in_Invalid_Or_Missing_Basic_Data = SimCore.GetInPorts("T7in_Invalid_Or_Missing_Basic_Data")

        End If
        ' Returns the cached core, which is the same one stored into the base-type SimCore
        ' properties above.
        Return SimCore
    End Function
#End Region

#Region "SimCore, Modeling Method Override"

    ''' <summary>
    ''' Each time advance hands the target time and a new Duration to SMQueueStep. No Duration
    ''' instance carries over between steps.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim D As New SMSupport.Duration()
        SMQueueStep(Tm, D)
    End Sub

    ''' <summary>
    ''' Device-specific start-up code belongs above SMGInitialize, which must run last so it sees
    ''' that setup. The False argument is passed through unchanged.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        'Prior to the start of the simulation it is possible to execute code, specific to this device, here

        SMGInitialize(False) ' Call this last.
    End Sub

    ''' <summary>
    ''' SMGTerminate must run before any device-specific clean-up added below it, the reverse of the
    ''' start-up order.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        'After the end of the simulation it is possible to execute code, specific to this device, here

        SMGTerminate()  'Call this first.
    End Sub

#End Region

End Class
End Namespace
