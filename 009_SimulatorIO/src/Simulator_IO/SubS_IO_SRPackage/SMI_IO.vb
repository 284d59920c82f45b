' Connects an SMI_IO Hilfsblock control to the simulation framework. SMI_IO builds its core lazily
' in GetSimCore. That call also copies the core into any base-class property named SimCore and
' fetches the core's ports, by name, into members not declared here. The core's constructor
' creates two in/out ports and five pulsed input ports. Its Bind links only SMI_Gen, to the
' p3inout port of each core named SubS_IO_SR.IO_EST. The three event handlers are wired through
' the WithEvents field, so they can fire only after GetSimCore has assigned it.
Option Explicit On

Imports NEW_LS_Components
Imports System.ComponentModel
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Controls.PulseIndicator
Imports SySimFWK
Imports SMSupport


Namespace Simulator_IO.SubS_IO_SRPackage
#Region "ISimCore Hilfsblock"
    ''' <summary>
    ''' SMI_IO Hilfsblock Class
    ''' </summary>
    Public Class SMI_IO_Hilfsblock_In_SubS_IO_SR
        Inherits OSimDeviceCore

        ''' <summary>
        ''' D is typed as the base Hilfsblock, but every port constructor below takes an SMI_IO. D
        ''' is therefore narrowed when each port is built and must be an SMI_IO at run time, which
        ''' GetSimCore ensures by passing Me.
        ''' </summary>
        Sub New(ByVal N As String, D As Hilfsblock)
            ' The base constructor takes the device first and the name second, the reverse of the
            ' port constructors.
            MyBase.New(D, N)
            Me.SetStudioId("42cfc891-02ae-48b3-b55d-75441013ba61")

            '_______________________________________________________________________
            'Generated code used to Create Input/Output/InOut Ports
            Dim InOutP_F_Specific As New InputOutputPort_F_Specific("F_Specific", Me, D)
            ' The ports are not kept in fields here. GetSimCore fetches them back from the core by
            ' the names given in these constructors, so each name string must match its lookup
            ' there exactly.
            InOutP_F_Specific.SetStudioId("c2fd7024-439b-4745-8b65-d4b6f9334967")
            Dim InP_HilfFinished_Data_Update As New InputPort_HilfFinished_Data_Update("HilfFinished_Data_Update", Me, D)
            InP_HilfFinished_Data_Update.SetStudioId("0f12f67a-1dd5-4374-ab46-418b81141f96")
            Dim InP_HilfMDM_Maintenance_Commanded As New InputPort_HilfMDM_Maintenance_Commanded("HilfMDM_Maintenance_Commanded", Me, D)
            InP_HilfMDM_Maintenance_Commanded.SetStudioId("44402b86-393a-40a3-8fa7-c936d75571ee")
            Dim InP_HilfMDM_Reboot_Required As New InputPort_HilfMDM_Reboot_Required("HilfMDM_Reboot_Required", Me, D)
            InP_HilfMDM_Reboot_Required.SetStudioId("483b7d14-71bf-4609-af9e-d7f56876ccc3")
            Dim InP_HilfMDM_Triggered_Reset As New InputPort_HilfMDM_Triggered_Reset("HilfMDM_Triggered_Reset", Me, D)
            InP_HilfMDM_Triggered_Reset.SetStudioId("9c234c4d-7553-45a5-8e8a-c80d60e001ca")
            Dim InP_HilfStatus_Update_Completed As New InputPort_HilfStatus_Update_Completed("HilfStatus_Update_Completed", Me, D)
            InP_HilfStatus_Update_Completed.SetStudioId("e4350f68-f07c-43bc-a8cb-7e269b3d06dd")
            Dim InOutP_SMI_Gen As New InputOutputPort_SMI_Gen("SMI_Gen", Me, D)
            InOutP_SMI_Gen.SetStudioId("01bf3a2b-722f-40eb-a711-8c37553fb320")
        End Sub
#Region "InOutPort F_Specific"
        ''' <summary>
        ''' Port for F_SCI_Specific values in both directions. The conjugation check is on and the
        ''' port is declared non-conjugated, the opposite of SMI_Gen.
        ''' </summary>
        Public Class InputOutputPort_F_Specific
            Inherits OInputOutputPort(Of F_SCI_Specific)
            Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SMI_IO)
                MyBase.New(N, Core, PortOwner)
                SetNeedsConjugatedCheck(True)
                SetConjugated(False)
            End Sub
        End Class
#End Region
#Region "InPort HilfFinished_Data_Update"
        ''' <summary>
        ''' Pulsed input port; the four input port classes after it repeat this shape and differ
        ''' only in name.
        ''' </summary>
        Public Class InputPort_HilfFinished_Data_Update
            Inherits OInputPort(Of PulsedIn)
            Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SMI_IO)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
#End Region
#Region "InPort HilfMDM_Maintenance_Commanded"
        Public Class InputPort_HilfMDM_Maintenance_Commanded
            Inherits OInputPort(Of PulsedIn)
            Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SMI_IO)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
#End Region
#Region "InPort HilfMDM_Reboot_Required"
        Public Class InputPort_HilfMDM_Reboot_Required
            Inherits OInputPort(Of PulsedIn)
            Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SMI_IO)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
#End Region
#Region "InPort HilfMDM_Triggered_Reset"
        Public Class InputPort_HilfMDM_Triggered_Reset
            Inherits OInputPort(Of PulsedIn)
            Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SMI_IO)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
#End Region
#Region "InPort HilfStatus_Update_Completed"
        Public Class InputPort_HilfStatus_Update_Completed
            Inherits OInputPort(Of PulsedIn)
            Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SMI_IO)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
#End Region
#Region "InOutPort SMI_Gen"
        ''' <summary>
        ''' In/out port for EST_SMI_GEN values, declared conjugated with the check on. It is the
        ''' only port that Bind links.
        ''' </summary>
        Public Class InputOutputPort_SMI_Gen
            Inherits OInputOutputPort(Of EST_SMI_GEN)
            Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SMI_IO)
                MyBase.New(N, Core, PortOwner)
                SetNeedsConjugatedCheck(True)
                SetConjugated(True)
            End Sub
        End Class
#End Region
        ''' <summary>
        ''' UnBind runs before any new link is made, so each call starts from the state UnBind
        ''' leaves. SMI_Gen is then bound to p3inout on every core the master returns for the full
        ''' name SubS_IO_SR.IO_EST. With no such core the loop binds nothing; with two, it binds
        ''' SMI_Gen once per core.
        ''' </summary>
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)

            '_______________________________________________________________________
            'Generated code used to Bind Ports internal in NEW_LS_Components.Hilfsblock
            UnBind()
            For Each L As OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_EST")
                BindIOPort(L, "SMI_Gen", "p3inout", ErrList)
            Next
        End Sub

    End Class
#End Region
#Region "ISimHilfsblock"
    ''' <summary>
    ''' SMI_IO Hilfsblock Interface Class
    ''' </summary>
    <ToolboxItem(True)> _
    Public Class SMI_IO
        Inherits Hilfsblock
        Implements OISimDevice

        Sub New()
        End Sub

        Private LastScanTime As TimeSpan

        ''' <summary>
        ''' Control Tooltip
        ''' </summary>
        <Category("SySim")> _
        <Description("Control Tooltip")> _
        Public Property SySimTooltip As String = "SMI_IO:Hilfsblock"

        ''' <summary>
        ''' The Core of the Simulation Device
        ''' </summary>
        Protected WithEvents SimCore As OSimDeviceCore

        ''' <summary>
        ''' Creates the core on the first call only. Its name SubS_IO_SR.SMI_IO has the same dotted
        ''' form that Bind searches for on other cores.
        ''' </summary>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If (SimCore Is Nothing) Then
                SimCore = New SMI_IO_Hilfsblock_In_SubS_IO_SR("SubS_IO_SR.SMI_IO", Me)
                Dim TP As Type = Me.GetType
                ' Walks the inheritance chain from the immediate base type up to Object, setting
                ' each instance property named SimCore (public or not, any letter case) to the new
                ' core so that base classes see the same instance. The walk starts at BaseType and
                ' queries only properties, so the SimCore field of this class is not matched.
                Do Until TP.BaseType Is Nothing
                    Dim PInfo As System.Reflection.PropertyInfo = TP.BaseType.GetProperty("SimCore", System.Reflection.BindingFlags.NonPublic Or _
                                System.Reflection.BindingFlags.Public Or _
                                System.Reflection.BindingFlags.Instance Or _
                                System.Reflection.BindingFlags.IgnoreCase)
                    If (PInfo IsNot Nothing) Then PInfo.SetValue(Me, SimCore, Nothing)
                    TP = TP.BaseType
                Loop
                'Generated code used to assign Simulation Objects to BaseClass references
                F_Specific = SimCore.GetInOutPorts("F_Specific")
                F_Specific.AddAllowedInputSignal("1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47")
                HilfFinished_Data_Update = SimCore.GetInPorts("HilfFinished_Data_Update")
                HilfMDM_Maintenance_Commanded = SimCore.GetInPorts("HilfMDM_Maintenance_Commanded")
                HilfMDM_Reboot_Required = SimCore.GetInPorts("HilfMDM_Reboot_Required")
                HilfMDM_Triggered_Reset = SimCore.GetInPorts("HilfMDM_Triggered_Reset")
                HilfStatus_Update_Completed = SimCore.GetInPorts("HilfStatus_Update_Completed")
                SMI_Gen = SimCore.GetInOutPorts("SMI_Gen")
                SMI_Gen.AddAllowedInputSignal("dd9a0c5d-58f3-4355-8a11-22d041169de2")
                SMI_Gen.AddAllowedInputSignal("cf0d7c83-4544-472f-ab79-b5b3ac3f1c19")
            End If
            ' Later calls skip the block and return the cached core, so the reflection walk and
            ' port assignments run once per instance.
            Return SimCore
        End Function

        ''' <summary>
        ''' Runs on each OnAdvanceTo raised by the core; a new Duration is created per call and
        ''' passed to SMQueueStep along with the target time Tm.
        ''' </summary>
        Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
            Dim MASupportDuration As New Duration
            SMQueueStep(Tm, MASupportDuration)
        End Sub

        ''' <summary>
        ''' Passes False to SMGInitialize on every start event; OnSimulationEnd below calls
        ''' SMGTerminate.
        ''' </summary>
        Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            SMGInitialize(False)
        End Sub

        Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            SMGTerminate()
        End Sub

    End Class
#End Region
End Namespace
