' Defines the simulation core for the S1 command block and the S1 device that owns it. The core
' declares typed ports: string and pulsed inputs, plus one output that carries
' SCI_TDS_Command_TVPS values. Its constructor tags the core and each port with a studio id. On
' Bind it wires its P1out to the P1in of every core named SubS_TDS.F2. S1.GetSimCore creates the
' core once and fetches the ports back by name, after which the core's events run the state
' machine.
Option Explicit On

Imports SySimFWK
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage
Public Class S1_S_SCI_TDS_Command_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore

#Region "Section OPortBase (Public)"

    ''' <summary>
    ''' Each port subclass only fixes the payload type and passes name, core and owner to the base
    ''' constructor. The owner is always the S1 device.
    ''' </summary>
    Public Class InputPort_d50_PDI_Connection_State
        Inherits SySimFWK.OInputPort(Of String)

        Public Sub New(ByVal N As System.String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As S1)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

    Public Class InputPort_d70in_Mode_Of_FC
        Inherits SySimFWK.OInputPort(Of String)

        Public Sub New(ByVal N As System.String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As S1)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

    Public Class OutputPort_P1out
        Inherits SySimFWK.OOutputPort(Of Simulation_Package.SCI_TDS_Command_TVPS)

        Public Sub New(ByVal N As System.String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As S1)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

    Public Class InputPort_t70in_FC
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(ByVal N As System.String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As S1)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

    Public Class InputPort_t72in_Update_Filling_Level
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(ByVal N As System.String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As S1)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

    Public Class InputPort_t73in_Cancel
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(ByVal N As System.String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As S1)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

    Public Class InputPort_t74in_DRFC
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(ByVal N As System.String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As S1)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

#End Region

#Region "Section Binding (Public, Must)"

    ''' <summary>
    ''' Clears earlier bindings, then connects P1out to P1in on every core the sim master returns
    ''' for SubS_TDS.F2. With no such core the loop does nothing, and this method adds nothing to
    ''' ErrList itself. BindPort receives ErrList for any errors it reports.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim SimMastPartner As SySimFWK.OSimDeviceCore = Nothing
        MyBase.UnBind()
        For Each SimMastPartner In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F2")
            Call MyBase.BindPort(SimMastPartner, "P1out", "P1in", ErrList)
        Next
    End Sub

#End Region

#Region "Section Construct or Destruct (Public)"

    Public Sub New(ByVal N As String, ByVal D As Simulation_Package.S_SCI_TDS_Command)
        ' The base constructor takes the owning device first and the name second, the reverse of
        ' this constructor's own parameters.
        MyBase.New(D, N)

        Me.SetStudioId("d963f287-3d85-4a67-822f-e181095e1889")

        ' Ports are created here but not stored. S1.GetSimCore later fetches them from the core by
        ' these same name strings, so renaming a port means changing both places. CObj makes
        ' SetStudioId a late-bound call resolved at run time.
        Call CObj(New InputPort_d50_PDI_Connection_State("d50_PDI_Connection_State", Me, D)).SetStudioId("ef34bc5f-537b-4887-9c56-267b4a47b685")
        Call CObj(New InputPort_d70in_Mode_Of_FC("d70in_Mode_Of_FC", Me, D)).SetStudioId("caa4bc21-bef5-457b-9d9e-b5ee30d94e54")
        Call CObj(New OutputPort_P1out("P1out", Me, D)).SetStudioId("bb4f17fc-e341-46ee-b318-cc1639cebbe0")
        Call CObj(New InputPort_t70in_FC("t70in_FC", Me, D)).SetStudioId("08c4d603-d4f6-42e6-b3a1-1a0b017da326")
        Call CObj(New InputPort_t72in_Update_Filling_Level("t72in_Update_Filling_Level", Me, D)).SetStudioId("433b95c0-6513-4924-a4e9-aa479c0ae78b")
        Call CObj(New InputPort_t73in_Cancel("t73in_Cancel", Me, D)).SetStudioId("df84eb54-6533-4a1b-851a-caf714f813db")
        Call CObj(New InputPort_t74in_DRFC("t74in_DRFC", Me, D)).SetStudioId("7d16d2a3-597a-49aa-94e8-c7916550c460")

    End Sub


#End Region

End Class

''' <summary>
''' Complete
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class S1
    Inherits Simulation_Package.S_SCI_TDS_Command
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' As in H1, the first call builds the core under the name SubS_TDS.S1 and later calls return
    ''' that instance. Assigning the WithEvents field is what attaches the handlers below.
    ''' </summary>
    Public Overridable Shadows Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New S1_S_SCI_TDS_Command_In_SubS_TDS("SubS_TDS.S1", Me)
            Dim T As Type
            T = Me.GetType.BaseType
            ' Sets any SimCore property found on each base type to this core, matched without
            ' regard to case and whatever its visibility.
            Do While Not T Is Nothing
                Dim PI As System.Reflection.PropertyInfo
                ' Hier werden die gesetzt, die vom Subsystem kommen
                PI = T.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Default Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)
                If Not PI Is Nothing Then Call PI.SetValue(Me, SimCore, Nothing)
                T = T.BaseType
            Loop

            ' Retrieves by name the ports the core constructor created. P1out is the only one
            ' taken from the output list.
            d50_PDI_Connection_State = SimCore.GetInPorts("d50_PDI_Connection_State")
            d70in_Mode_Of_FC = SimCore.GetInPorts("d70in_Mode_Of_FC")
            P1out = SimCore.GetOutPorts("P1out")
            t70in_FC = SimCore.GetInPorts("t70in_FC")
            t72in_Update_Filling_Level = SimCore.GetInPorts("t72in_Update_Filling_Level")
            t73in_Cancel = SimCore.GetInPorts("t73in_Cancel")
            t74in_DRFC = SimCore.GetInPorts("t74in_DRFC")
        End If
        Return SimCore
    End Function

    Private LastScanTime As System.TimeSpan

    Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
        ' Converts each time advance to SMSupport.Time and queues a state machine step with a new
        ' Duration.
        Call SMQueueStep(CType(Tm, SMSupport.Time), New Duration)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' The start and end events bracket the state machine's life: it is initialized here and
        ' terminated in OnSimulationEnd.
        Call SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        Call SMGTerminate()
    End Sub

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "S1:S_SCI_TDS_Command" Implements SySimFWK.OISimDevice.SySimTooltip

End Class

End Namespace
