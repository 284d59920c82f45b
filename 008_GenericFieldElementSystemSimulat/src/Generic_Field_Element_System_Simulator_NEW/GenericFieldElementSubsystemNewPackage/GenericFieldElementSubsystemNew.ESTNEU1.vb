' Two classes make up one simulated device whose state machine comes from F_EST_EfeS. The core
' class creates twelve named ports in its constructor. Its Bind wires them by name to other cores,
' and EST_T5X and EST_T7X bind their pulse outputs into its T5in and T7in inputs. The ESTNEU1
' control creates that core the first time GetSimCore runs, copies it into base-class SimCore
' properties and reads the ports back into inherited fields. It then turns the core's start,
' advance and end events into SMGInitialize, SMQueueStep and SMGTerminate calls. The events only
' reach the control after GetSimCore has assigned SimCore.
Imports Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Imports SySimFWK
Imports vbSySimLibs
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Drawing
Imports System.Windows.Forms

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
''' <summary>
''' Simulation core for ESTNEU1: the constructor registers the ports and Bind connects them to cores
''' found by their registered names.
''' </summary>
Public Class ESTNEU1_F_EST_EfeS_In_GenericFieldElementSubsystemNew
    Inherits OSimDeviceCore
    ''' <summary>
    ''' Each loop binds to every core currently registered under the given name. If no core has that
    ''' name the loop body never runs and that port stays unbound, with nothing reported from this
    ''' method itself. ErrList is passed to every bind call.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing

        Call UnBind() 'Do this first to Unbind Ports if called more than once.

        ' The State output feeds the "inp" port of each EST_D51X core. The first port name is this
        ' core's own port and the second is the destination's.
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.EST_D51X")
            Call BindPort(DestCore, "d51out_EST_EfeS_State", "inp", ErrList)
        Next
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.d52out_EST_EfeS_init_Substae")
            Call BindPort(DestCore, "d52out_EST_EfeS_init_SubState", "inp", ErrList)
        Next
        ' In/out ports use BindIOPort rather than BindPort; here both sides use the same port
        ' name.
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Sec_NEU")
            Call BindIOPort(DestCore, "p2inout", "p2inout", ErrList)
        Next

        ' The names on the two sides need not match: local p3inout is paired with the helper
        ' core's port SMI_Gen.
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.Hilfe1")
            Call BindIOPort(DestCore, "p3inout", "SMI_Gen", ErrList)
        Next

    End Sub ' Bind

    ''' <summary>
    ''' Each nested port class only fixes the value type (Boolean, Integer, String, EST_SCI_GEN,
    ''' EST_SMI_GEN or PulsedIn) and passes name, core and owner to the framework base. The owner is
    ''' always an ESTNEU1 control.
    ''' </summary>
    Public Class InputPort_D20in_Con_MDM_Used
        Inherits OInputPort(Of Boolean)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As ESTNEU1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class ' D20in_Con_MDM_Used

    Public Class InputPort_D21in_Con_tmax_No_Maintenence
        Inherits OInputPort(Of Integer)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As ESTNEU1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class ' D21in_Con_tmax_No_Maintenence

    Public Class OutputPort_d51out_EST_EfeS_State
        Inherits OOutputPort(Of String)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As ESTNEU1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class ' d51out_EST_EfeS_State

    Public Class OutputPort_d52out_EST_EfeS_init_SubState
        Inherits OOutputPort(Of String)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As ESTNEU1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class ' d52out_EST_EfeS_init_SubState

    ''' <summary>
    ''' Both in/out ports request the conjugation check, but this one is marked conjugated and
    ''' p3inout is not, so the two sit on opposite sides of their protocols.
    ''' </summary>
    Public Class InputOutputPort_p2inout
        Inherits OInputOutputPort(Of EST_SCI_GEN)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As ESTNEU1)
            MyBase.New(N, Core, PortOwner)
            Call SetNeedsConjugatedCheck(True)
            Call SetConjugated(True)
        End Sub
    End Class ' p2inout

    Public Class InputOutputPort_p3inout
        Inherits OInputOutputPort(Of EST_SMI_GEN)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As ESTNEU1)
            MyBase.New(N, Core, PortOwner)
            Call SetNeedsConjugatedCheck(True)
            Call SetConjugated(False)
        End Sub
    End Class ' p3inout

    ''' <summary>
    ''' The T-inputs all carry PulsedIn values. The pulse-button cores in the other files drive T5in
    ''' and T7in through their PulsedOut "outp" ports.
    ''' </summary>
    Public Class InputPort_T1in_Power_On_Detected
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As ESTNEU1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class ' T1in_Power_On_Detected

    Public Class InputPort_T2in_Power_Off_Detected
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As ESTNEU1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class ' T2in_Power_Off_Detected

    Public Class InputPort_T3in_Reset
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As ESTNEU1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class ' T3in_Reset

    Public Class InputPort_T4in_Booted
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As ESTNEU1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class ' T4in_Booted

    Public Class InputPort_T5in_SIL_Not_Fulfilled
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As ESTNEU1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class ' T5in_SIL_Not_Fulfilled

    Public Class InputPort_T7in_Invalid_Or_Missing_Basic_Data
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As ESTNEU1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class ' T7in_Invalid_Or_Missing_Basic_Data

#Region "Constructor"
    ''' <summary>
    ''' The base constructor takes the device first and the name second, the reverse of this
    ''' constructor's parameters. Each port is built with Me as core and D as owner, given its
    ''' studio id, and the local is then dropped. GetSimCore later retrieves every port from the
    ''' core by the exact name string passed here, so a rename must change both places. The locals
    ''' are typed Object, so SetStudioId is resolved late at run time.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As F_EST_EfeS)
           MyBase.New(D, N)
               Call SetStudioId("731391b7-e908-4b9a-aaef-81d672c57cd4")
               Dim OutputPort_D20in_Con_MDM_Used As Object
               OutputPort_D20in_Con_MDM_Used = New InputPort_D20in_Con_MDM_Used("D20in_Con_MDM_Used", Me, D)
               Call OutputPort_D20in_Con_MDM_Used.SetStudioId("b29a8909-186f-47f8-b7bf-5f8e466a75fe")
               Dim OutputPort_D21in_Con_tmax_No_Maintenence As Object
               OutputPort_D21in_Con_tmax_No_Maintenence = New InputPort_D21in_Con_tmax_No_Maintenence("D21in_Con_tmax_No_Maintenence", Me, D)
               Call OutputPort_D21in_Con_tmax_No_Maintenence.SetStudioId("88685ddf-7989-4436-a9c0-edafe21db231")
               Dim OutputPort_d51out_EST_EfeS_State As Object
               OutputPort_d51out_EST_EfeS_State = New OutputPort_d51out_EST_EfeS_State("d51out_EST_EfeS_State", Me, D)
               Call OutputPort_d51out_EST_EfeS_State.SetStudioId("c61c9b0c-b306-4878-bcb6-3db4cb9efa7c")
               Dim OutputPort_d52out_EST_EfeS_init_SubState As Object
               OutputPort_d52out_EST_EfeS_init_SubState = New OutputPort_d52out_EST_EfeS_init_SubState("d52out_EST_EfeS_init_SubState", Me, D)
               Call OutputPort_d52out_EST_EfeS_init_SubState.SetStudioId("a6f5be73-dcae-41e4-b51b-92bbf4d97046")
               Dim InOutputPort_p2inout As Object
               InOutputPort_p2inout = New InputOutputPort_p2inout("p2inout", Me, D)
               Call InOutputPort_p2inout.SetStudioId("a6ed2770-2f5b-4c63-9e2f-715446732afa")
               Dim InOutputPort_p3inout As Object
               InOutputPort_p3inout = New InputOutputPort_p3inout("p3inout", Me, D)
               Call InOutputPort_p3inout.SetStudioId("8b549b57-8f48-46e4-9d34-d2b3e16c2632")
               Dim InputPort_T1in_Power_On_Detected As Object
               InputPort_T1in_Power_On_Detected = New InputPort_T1in_Power_On_Detected("T1in_Power_On_Detected", Me, D)
               Call InputPort_T1in_Power_On_Detected.SetStudioId("40339d57-f62f-4786-bb45-e91830e3141b")
               Dim InputPort_T2in_Power_Off_Detected As Object
               InputPort_T2in_Power_Off_Detected = New InputPort_T2in_Power_Off_Detected("T2in_Power_Off_Detected", Me, D)
               Call InputPort_T2in_Power_Off_Detected.SetStudioId("2b1fa5ae-e002-41cd-8415-29a832d65dda")
               Dim InputPort_T3in_Reset As Object
               InputPort_T3in_Reset = New InputPort_T3in_Reset("T3in_Reset", Me, D)
               Call InputPort_T3in_Reset.SetStudioId("abeeb1ab-fbd9-4fec-9cfb-03ed540a669d")
               Dim InputPort_T4in_Booted As Object
               InputPort_T4in_Booted = New InputPort_T4in_Booted("T4in_Booted", Me, D)
               Call InputPort_T4in_Booted.SetStudioId("bad10641-9d3a-4aa5-b9fe-0825841206ff")
               Dim InputPort_T5in_SIL_Not_Fulfilled As Object
               InputPort_T5in_SIL_Not_Fulfilled = New InputPort_T5in_SIL_Not_Fulfilled("T5in_SIL_Not_Fulfilled", Me, D)
               Call InputPort_T5in_SIL_Not_Fulfilled.SetStudioId("a86fe314-61f3-410c-9bfb-4815f8292bae")
               Dim InputPort_T7in_Invalid_Or_Missing_Basic_Data As Object
               InputPort_T7in_Invalid_Or_Missing_Basic_Data = New InputPort_T7in_Invalid_Or_Missing_Basic_Data("T7in_Invalid_Or_Missing_Basic_Data", Me, D)
               Call InputPort_T7in_Invalid_Or_Missing_Basic_Data.SetStudioId("04f2d71b-6f7a-4318-a604-86d27293a8a1")
    End Sub
#End Region 'Constructor

End Class
End Namespace

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
''' <summary>
''' Designer control that owns the state machine inherited from F_EST_EfeS and exposes it to the
''' simulator through OISimDevice.
''' </summary>
<ToolboxItem(True)> _
Public Class ESTNEU1
    Inherits F_EST_EfeS
    Implements OISimDevice

    ''' <summary>
    ''' Shadows hides any base member named SimCore. WithEvents attaches the Handles methods below
    ''' only once GetSimCore assigns this field, so before that call the control receives no
    ''' simulation events.
    ''' </summary>
    Protected Shadows WithEvents SimCore As OSimDeviceCore

    ''' <summary>
    ''' Default tooltip text in "control:base type" form. It is editable in the SySim category of
    ''' the property grid.
    ''' </summary>
    Private _SySimTooltip As String = "ESTNEU1:F_EST_EfeS"

    <Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal Value As String)
            _SySimTooltip = Value
        End Set
    End Property

    Private LastScanTime As System.TimeSpan

#Region "Props"
    ''' <summary>
    ''' Lazily creates the core; later calls return the same instance. Ports and signal filters are
    ''' set up only on that first call.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' This name is the key that the Bind methods of EST_T5X and EST_T7X look up, so it
            ' must stay identical to the string they use.
            SimCore = New ESTNEU1_F_EST_EfeS_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.ESTNEU1", Me)
            ' Walks up from the direct base type and sets every SimCore property found, public or
            ' not and matched case-insensitively. Base-class code that reads its own SimCore
            ' property therefore sees this same core. The walk ends when BaseType returns Nothing
            ' after Object.
            Dim ThisType As Type = Me.GetType()
            Dim CurrentType As Type = ThisType.BaseType
            Do While Not CurrentType Is Nothing
                Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If Not SimCoreProperty Is Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            Loop
            ' Each inherited port field is filled from the core by the name used in the
            ' constructor. An in-port, out-port or in/out lookup has to match the kind of port
            ' created there.
            D20in_Con_MDM_Used = SimCore.GetInPorts("D20in_Con_MDM_Used")
            D21in_Con_tmax_No_Maintenance = SimCore.GetInPorts("D21in_Con_tmax_No_Maintenence")
            d51out_EST_EfeS_State = SimCore.GetOutPorts("d51out_EST_EfeS_State")
            d52out_EST_EfeS_init_SubState = SimCore.GetOutPorts("d52out_EST_EfeS_init_SubState")
            p2inout = SimCore.GetInOutPorts("p2inout")
            ' Each in/out port gets four allowed input signal ids registered by string. Only ids
            ' added here are passed to the port as permitted inputs.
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
        Return SimCore
    End Function

#End Region 'Props

    ''' <summary>
    ''' Each advance to time Tm runs one queued state-machine step with a fresh Duration. The
    ''' Duration result is not read afterwards.
    ''' </summary>
    Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
        Dim runCycleResult As SMSupport.Duration = New SMSupport.Duration
        SMQueueStep(Tm, runCycleResult)
    End Sub


    ''' <summary>
    ''' Initialises the state machine when the simulation starts, passing False.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    ''' <summary>
    ''' Ends the state machine when the simulation stops.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub

End Class
End Namespace
