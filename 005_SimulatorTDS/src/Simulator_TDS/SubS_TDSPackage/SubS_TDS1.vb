' Connects F10, a subclass of F_SCI_TDS_Report_Track_Circuit, to the SySimFWK framework.
' GetSimCore lazily builds a core named SubS_TDS.F10, whose constructor creates four String or
' Boolean inputs, one bidirectional port and one output. GetSimCore then copies those ports into
' the device's inherited fields. Bind links p3inout to the like-named port on F1gen cores, and
' links P51out to inputs on F14 and S3 cores. Framework start, advance and end events reach the
' device through WithEvents handlers once SimCore is set.
Option Explicit On
Option Infer On

Imports System.ComponentModel
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage

    Public Class F10_F_SCI_TDS_Report_Track_Circuit_In_SubS_TDS
        Inherits SySimFWK.OSimDeviceCore

        ''' <summary>
        ''' Unbinds first, then binds every core matching each name. BindIOPort handles the
        ''' bidirectional p3inout and BindPort handles the one-way P51out. The two P51out targets
        ''' use input names that differ only in letter case, p51in on F14 and P51in on S3.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim OtherCore As OSimDeviceCore = Nothing

            MyBase.UnBind()

            For Each OtherCore In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1gen")
                MyBase.BindIOPort(OtherCore, "p3inout", "p3inout", ErrList)
            Next

            For Each OtherCore In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F14")
                MyBase.BindPort(OtherCore, "P51out", "p51in", ErrList)
            Next

            For Each OtherCore In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S3")
                MyBase.BindPort(OtherCore, "P51out", "P51in", ErrList)
            Next

        End Sub


        ''' <summary>
        ''' Builds the core and its six ports. The names must match those GetSimCore looks up, and D
        ''' must be an F10 at run time because each port constructor takes PortOwner As F10.
        ''' </summary>
        Public Sub New(N As String, D As Simulation_Package.F_SCI_TDS_Report_Track_Circuit)
            MyBase.New(D, N)

            MyBase.SetStudioId("8b8d0583-81f0-4661-be43-659f55bcf656")
            Dim Port As Object = Nothing
            Port = New InputPort_d45in_Reported_TVPS_Occupancy_Status("d45in_Reported_TVPS_Occupancy_Status", Me, D)
            Port.SetStudioId("41c0c856-7a30-4065-8075-a0e2b4ad2fb0")
            Port = New InputPort_d46in_Reported_Ability_To_Be_Forced_To_Clear("d46in_Reported_Ability_To_Be_Forced_To_Clear", Me, D)
            Port.SetStudioId("ada6c584-984e-4edf-aeec-6751ad9c4e8b")
            Port = New InputPort_d47in_Report_POM_Status("d47in_Report_POM_Status", Me, D)
            Port.SetStudioId("bd9a57df-cf56-47b6-a880-03d002587dd5")
            Port = New InputPort_d50in_PDI_Connection_State("d50in_PDI_Connection_State", Me, D)
            Port.SetStudioId("77bf00c4-e70f-42f2-ba47-6681eb2e9918")
            Port = New InputOutputPort_p3inout("p3inout", Me, D)
            Port.SetStudioId("f69389ee-63ba-4a96-9eb3-71c5fc19557b")
            Port = New OutputPort_P51out("P51out", Me, D)
            Port.SetStudioId("4f189910-a589-4d15-adef-8905eea31121")
        End Sub

#Region "IO Port Class Definitions"

        Public Class InputPort_d45in_Reported_TVPS_Occupancy_Status
            Inherits SySimFWK.OInputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F10)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        Public Class InputPort_d46in_Reported_Ability_To_Be_Forced_To_Clear
            Inherits SySimFWK.OInputPort(Of Boolean)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F10)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        Public Class InputPort_d47in_Report_POM_Status
            Inherits SySimFWK.OInputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F10)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        Public Class InputPort_d50in_PDI_Connection_State
            Inherits SySimFWK.OInputPort(Of String)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F10)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        ''' <summary>
        ''' Bidirectional port for F_SCI_Specific values. Its constructor turns on the framework's
        ''' conjugation check and marks this end as not conjugated.
        ''' </summary>
        Public Class InputOutputPort_p3inout
            Inherits SySimFWK.OInputOutputPort(Of Simulation_Package.F_SCI_Specific)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F10)
                MyBase.New(N, Core, PortOwner)
                MyBase.SetNeedsConjugatedCheck(True)
                MyBase.SetConjugated(False)
            End Sub

        End Class

        Public Class OutputPort_P51out
            Inherits SySimFWK.OOutputPort(Of Simulation_Package.SCI_TDS_Track_Circuits)

            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As F10)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

#End Region

    End Class

    <ToolboxItem(True)> Public Class F10
        Inherits Simulation_Package.F_SCI_TDS_Report_Track_Circuit
        Implements OISimDevice

#Region "Core Interfaces"

        <Category("SySim"), Description("Control Tooltip")>
        Public Property SySimTooltip As String = "F10:F_SCI_TDS_Report_Track_Circuit" Implements OISimDevice.SySimTooltip

        Protected WithEvents SimCore As OSimDeviceCore

        Private LastScanTime As TimeSpan

        ''' <summary>
        ''' Lazy like F1's GetSimCore. The first call builds the core, pushes it into base-class
        ''' SimCore properties by reflection, and fetches the ports by name. Later calls return the
        ''' cached core.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then

                SimCore = New F10_F_SCI_TDS_Report_Track_Circuit_In_SubS_TDS("SubS_TDS.F10", Me)

                Dim T = Me.GetType
                Dim BT = T.BaseType
                Do Until BT Is Nothing
                    Dim Prp = BT.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                    If Not Prp Is Nothing Then
                        Prp.SetValue(Me, SimCore, Nothing)
                    End If
                    BT = BT.BaseType
                Loop

                Me.d45in_Reported_TVPS_Occupancy_Status = Me.SimCore.GetInPorts("d45in_Reported_TVPS_Occupancy_Status")

                Me.d46in_Reported_Ability_To_Be_Forced_To_Clear = Me.SimCore.GetInPorts("d46in_Reported_Ability_To_Be_Forced_To_Clear")

                Me.d47in_Report_POM_Status = Me.SimCore.GetInPorts("d47in_Report_POM_Status")

                Me.d50in_PDI_Connection_State = Me.SimCore.GetInPorts("d50in_PDI_Connection_State")

                ' Fetched with GetInOutPorts because it is bidirectional. It is the only port in
                ' this class given an allowed input signal id.
                Me.p3inout = Me.SimCore.GetInOutPorts("p3inout")
                Me.p3inout.AddAllowedInputSignal("1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47")

                Me.P51out = Me.SimCore.GetOutPorts("P51out")

            End If

            Return SimCore
        End Function


        ''' <summary>
        ''' Handlers mirror F1's: an advance queues a step with a default Duration, start
        ''' initializes with False, and end terminates.
        ''' </summary>
        Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
            Me.SMQueueStep(Tm, New SMSupport.Duration())
        End Sub

        Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            Me.SMGInitialize(False)
        End Sub

        Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            Me.SMGTerminate()
        End Sub

#End Region

    End Class
End Namespace
