' Defines a simulation core for an F_EST_EfeS device and the toolbox component that owns it. The
' core's constructor creates typed ports under fixed string names, and Bind connects those ports
' to other cores found by name through the sim master. F2gen creates the core lazily in
' GetSimCore, pushes it into any SimCore property on its base types, and copies each port back
' into its own members by the same names. After that, the core's advance, start and end events
' drive the inherited state machine through SMQueueStep, SMGInitialize and SMGTerminate. Port
' names must match in three places: the core constructor, Bind and GetSimCore.
Imports System.ComponentModel
Imports SySimFWK
Imports System.Reflection
Imports EULYNX_Profile.Data_Types


Namespace Simulator_TDS.SubS_TDSPackage

    #Region "F2gen_F_EST_EfeS_In_SubS_TDS"

    ''' <summary>
    ''' Simulation core for one F2gen component, built by F2gen.GetSimCore with the component passed
    ''' as D and the core name passed as N.
    ''' </summary>
    Public Class F2gen_F_EST_EfeS_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Sub New(ByVal N As String, ByVal D As Simulation_Package.F_EST_EfeS)
            ' The base constructor takes the owner first and the name second, which is the reverse
            ' of this constructor's parameter order.
            MyBase.New(D, N)
            MyBase.SetStudioId("9da7248a-341e-4ad9-b022-fd4e28e33e85")
            ' Each port is created with this core and the owning component, then tagged with a
            ' studio identifier. The local is not used again, and GetSimCore later fetches the
            ' port by the same string, so a rename must be made in both places.
            Dim pD20in_Con_MDM_Used As Object = New InputPort_D20in_Con_MDM_Used("D20in_Con_MDM_Used", Me, D)
            pD20in_Con_MDM_Used.SetStudioId("11c13624-62f1-424c-a41d-74b716f866bd")
            Dim pD21in_Con_tmax_No_Maintenance As Object = New InputPort_D21in_Con_tmax_No_Maintenance("D21in_Con_tmax_No_Maintenance", Me, D)
            pD21in_Con_tmax_No_Maintenance.SetStudioId("f8ddb7c2-7c80-4f27-beec-5a43cd4421d7")
            Dim pd51out_EST_EfeS_State As Object = New OutputPort_d51out_EST_EfeS_State("d51out_EST_EfeS_State", Me, D)
            pd51out_EST_EfeS_State.SetStudioId("a8cb707d-36ec-4bb3-8e9a-87fdea6540f2")
            Dim pd52out_EST_EfeS_init_SubState As Object = New OutputPort_d52out_EST_EfeS_init_SubState("d52out_EST_EfeS_init_SubState", Me, D)
            pd52out_EST_EfeS_init_SubState.SetStudioId("e47c5c7d-b863-427d-a5b6-eb414ecf8b3e")
            Dim pp2inout As Object = New InputOutputPort_p2inout("p2inout", Me, D)
            pp2inout.SetStudioId("8a02c49b-66fc-4b49-b12c-ea71017b5187")
            Dim pp3inout As Object = New InputOutputPort_p3inout("p3inout", Me, D)
            pp3inout.SetStudioId("fc949ff2-7b73-49af-89b1-e2c4e0246ee1")
            Dim pT1in_Power_On_Detected As Object = New InputPort_T1in_Power_On_Detected("T1in_Power_On_Detected", Me, D)
            pT1in_Power_On_Detected.SetStudioId("d2cf7de6-1487-4a82-b760-52918b3c906b")
            Dim pT2in_Power_Off_Detected As Object = New InputPort_T2in_Power_Off_Detected("T2in_Power_Off_Detected", Me, D)
            pT2in_Power_Off_Detected.SetStudioId("a0f0d846-0a53-4794-a577-f06412c022c9")
            Dim pT3in_Reset As Object = New InputPort_T3in_Reset("T3in_Reset", Me, D)
            pT3in_Reset.SetStudioId("58b9d48d-4014-42a7-8bbe-37664217881e")
            Dim pT4in_Booted As Object = New InputPort_T4in_Booted("T4in_Booted", Me, D)
            pT4in_Booted.SetStudioId("a898e4bb-7f2d-4a0f-8a67-55b6eeb95d22")
            Dim pT5in_SIL_Not_Fulfilled As Object = New InputPort_T5in_SIL_Not_Fulfilled("T5in_SIL_Not_Fulfilled", Me, D)
            pT5in_SIL_Not_Fulfilled.SetStudioId("dd82cbdd-9123-4217-a5c3-422958c71fa7")
            Dim pT7in_Invalid_Or_Missing_Basic_Data As Object = New InputPort_T7in_Invalid_Or_Missing_Basic_Data("T7in_Invalid_Or_Missing_Basic_Data", Me, D)
            pT7in_Invalid_Or_Missing_Basic_Data.SetStudioId("69773655-9e2c-4593-b1b8-19372f9299dc")
        End Sub

        ''' <summary>
        ''' Unbinds first and then rebinds every connection by core name. Each loop binds to all
        ''' cores that carry that name, so a name with no match binds nothing. Problems are reported
        ''' through ErrList.
        ''' </summary>
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim c As OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each c In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F11")
                ' The state output fans out to F11, F13, F1, F4 and F6, and on each of them it
                ' binds to a port with the same name.
                BindPort(c, "d51out_EST_EfeS_State", "d51out_EST_EfeS_State", ErrList)
            Next
            For Each c In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F13")
                BindPort(c, "d51out_EST_EfeS_State", "d51out_EST_EfeS_State", ErrList)
            Next
            For Each c In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1")
                BindPort(c, "d51out_EST_EfeS_State", "d51out_EST_EfeS_State", ErrList)
            Next
            For Each c In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F4")
                BindPort(c, "d51out_EST_EfeS_State", "d51out_EST_EfeS_State", ErrList)
            Next
            For Each c In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F6")
                BindPort(c, "d51out_EST_EfeS_State", "d51out_EST_EfeS_State", ErrList)
            Next
            For Each c In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.Gen_d51")
                ' The generator cores Gen_d51 and Gen_d52 take the two state outputs on their port
                ' named inp rather than on a port with a matching name.
                BindPort(c, "d51out_EST_EfeS_State", "inp", ErrList)
            Next
            For Each c In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.Gen_d52")
                BindPort(c, "d52out_EST_EfeS_init_SubState", "inp", ErrList)
            Next
            For Each c In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1gen")
                ' Bidirectional ports use BindIOPort. p2inout pairs with the port of the same name
                ' on F1gen.
                BindIOPort(c, "p2inout", "p2inout", ErrList)
            Next
            For Each c In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.H1")
                ' p3inout connects to the port named SMI_Gen on H1, so the remote name differs
                ' from the local one.
                BindIOPort(c, "p3inout", "SMI_Gen", ErrList)
            Next
        End Sub

        ''' <summary>
        ''' Thin typed port subclasses. The type argument fixes the value type the port carries
        ''' (Boolean here), and the constructor only forwards to the base.
        ''' </summary>
        Public Class InputPort_D20in_Con_MDM_Used
            Inherits OInputPort(Of Boolean)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F2gen)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_D21in_Con_tmax_No_Maintenance
            Inherits OInputPort(Of Integer)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F2gen)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_d51out_EST_EfeS_State
            Inherits OOutputPort(Of String)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F2gen)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class OutputPort_d52out_EST_EfeS_init_SubState
            Inherits OOutputPort(Of String)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F2gen)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        ''' <summary>
        ''' Bidirectional port for EST_SCI_GEN signals. It is marked conjugated and requests the
        ''' conjugation check.
        ''' </summary>
        Public Class InputOutputPort_p2inout
            Inherits OInputOutputPort(Of Simulation_Package.EST_SCI_GEN)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F2gen)
                MyBase.New(N, Core, PortOwner)
                SetNeedsConjugatedCheck(True)
                SetConjugated(True)
            End Sub
        End Class

        ''' <summary>
        ''' Bidirectional port for EST_SMI_GEN signals. It requests the conjugation check but is
        ''' marked not conjugated, unlike p2inout.
        ''' </summary>
        Public Class InputOutputPort_p3inout
            Inherits OInputOutputPort(Of Simulation_Package.EST_SMI_GEN)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F2gen)
                MyBase.New(N, Core, PortOwner)
                SetNeedsConjugatedCheck(True)
                SetConjugated(False)
            End Sub
        End Class

        ''' <summary>
        ''' The T-prefixed inputs are typed PulsedIn rather than holding a Boolean or Integer value
        ''' like the D-prefixed inputs.
        ''' </summary>
        Public Class InputPort_T1in_Power_On_Detected
            Inherits OInputPort(Of PulsedIn)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F2gen)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T2in_Power_Off_Detected
            Inherits OInputPort(Of PulsedIn)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F2gen)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T3in_Reset
            Inherits OInputPort(Of PulsedIn)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F2gen)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T4in_Booted
            Inherits OInputPort(Of PulsedIn)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F2gen)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T5in_SIL_Not_Fulfilled
            Inherits OInputPort(Of PulsedIn)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F2gen)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

        Public Class InputPort_T7in_Invalid_Or_Missing_Basic_Data
            Inherits OInputPort(Of PulsedIn)
            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F2gen)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class

    #End Region

End Namespace

#Region "f_EST_EfeS"

Namespace Simulator_TDS.SubS_TDSPackage

    ''' <summary>
    ''' Toolbox component that adds the simulation core to the inherited F_EST_EfeS behaviour and
    ''' routes the core's events into its state machine.
    ''' </summary>
    <ToolboxItem(True)> Public Class F2gen
        Inherits Simulation_Package.F_EST_EfeS
        Implements OISimDevice

        ''' <summary>
        ''' Parameterless so the component can be created from the toolbox. The core is not built
        ''' here but on the first GetSimCore call.
        ''' </summary>
        Public Sub New()
        End Sub

        #Region "Managed Sim Core Support"

        ''' <summary>
        ''' Declared WithEvents so that the Handles clauses below attach to whatever core is
        ''' assigned. It is hidden from the debugger display.
        ''' </summary>
        <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>
        Protected WithEvents SimCore As OSimDeviceCore

        #End Region

        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String = "F2gen:F_EST_EfeS"

        ''' <summary>
        ''' Builds and wires the core only on the first call, and every later call returns the same
        ''' instance. The core is named "SubS_TDS.F2gen", the name other cores' Bind methods would
        ''' use to find it.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If Me.SimCore Is Nothing Then
                Me.SimCore = New F2gen_F_EST_EfeS_In_SubS_TDS("SubS_TDS.F2gen", Me)

                ' Walks the type chain starting above F2gen and sets the core on every base type
                ' that declares a property named SimCore, of any visibility and ignoring case. If
                ' no base type has one, nothing is set.
                Dim bt = Me.GetType()
                Dim baseType As Type = bt.BaseType
                Do Until baseType Is Nothing
                    Dim pi As PropertyInfo = baseType.GetProperty("SimCore", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase)
                    If pi IsNot Nothing Then pi.SetValue(Me, Me.SimCore, Nothing)
                    baseType = baseType.BaseType
                Loop

                ' Pulls each port back from the core by the name used in the core constructor.
                ' These members therefore stay unset until GetSimCore has run.
                Me.D20in_Con_MDM_Used = Me.SimCore.GetInPorts("D20in_Con_MDM_Used")
                Me.D21in_Con_tmax_No_Maintenance = Me.SimCore.GetInPorts("D21in_Con_tmax_No_Maintenance")
                Me.d51out_EST_EfeS_State = Me.SimCore.GetOutPorts("d51out_EST_EfeS_State")
                Me.d52out_EST_EfeS_init_SubState = Me.SimCore.GetOutPorts("d52out_EST_EfeS_init_SubState")
                Me.p2inout = Me.SimCore.GetInOutPorts("p2inout")
                ' Registers four signal identifiers as allowed inputs on p2inout, and the four
                ' lines after p3inout do the same for that port.
                Me.p2inout.AddAllowedInputSignal("4cbf9fcc-c130-4977-9da7-78ce482af7e0")
                Me.p2inout.AddAllowedInputSignal("d803971d-349b-416b-954b-4a23407817d3")
                Me.p2inout.AddAllowedInputSignal("3f7ce166-2108-410d-8016-aa06ec1f935e")
                Me.p2inout.AddAllowedInputSignal("f9c3330c-5b9a-46fc-b4d3-866c48edbe02")
                Me.p3inout = Me.SimCore.GetInOutPorts("p3inout")
                Me.p3inout.AddAllowedInputSignal("0937d145-a58e-4ddd-886d-cb12fe5fd0eb")
                Me.p3inout.AddAllowedInputSignal("a9926753-601e-4061-81e7-39f4d179e28f")
                Me.p3inout.AddAllowedInputSignal("bc8e2ca2-2c25-4585-ba3b-ec695bccfc35")
                Me.p3inout.AddAllowedInputSignal("00d06ee8-baf4-4b23-9d5a-05d4708efcf0")
                Me.T1in_Power_On_Detected = Me.SimCore.GetInPorts("T1in_Power_On_Detected")
                Me.T2in_Power_Off_Detected = Me.SimCore.GetInPorts("T2in_Power_Off_Detected")
                Me.T3in_Reset = Me.SimCore.GetInPorts("T3in_Reset")
                Me.T4in_Booted = Me.SimCore.GetInPorts("T4in_Booted")
                Me.T5in_SIL_Not_Fulfilled = Me.SimCore.GetInPorts("T5in_SIL_Not_Fulfilled")
                Me.T7in_Invalid_Or_Missing_Basic_Data = Me.SimCore.GetInPorts("T7in_Invalid_Or_Missing_Basic_Data")
            End If

            Return Me.SimCore
        End Function

        Private LastScanTime As TimeSpan
        ''' <summary>
        ''' On each advance of the core, queues a state machine step up to the time Tm. A new
        ''' default Duration is passed on every call.
        ''' </summary>
        Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
            Dim T0 As New SMSupport.Duration()
            Me.SMQueueStep(Tm, T0)
        End Sub

        Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            ' Initializes the state machine with False when the simulation starts.
            Me.SMGInitialize(False)
        End Sub

        Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            ' Terminates the state machine when the simulation ends, which pairs with the
            ' initialize call at start.
            Me.SMGTerminate()
        End Sub

    End Class

End Namespace

#End Region
