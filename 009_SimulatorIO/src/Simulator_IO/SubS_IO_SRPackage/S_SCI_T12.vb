' Makes a pulse indicator a simulation device that receives PulsedIn values through an input port
' named inp and runs its state provider in step with simulation time. GetSimCore creates the core
' once, shares it with base classes through any SimCore property, and caches the inp port on the
' control. SimCore is declared WithEvents, so the start, advance and end handlers run only after
' GetSimCore has assigned it. Start initialises the state machine, each advance queues a step up
' to the given time, and end terminates it.
Imports System.ComponentModel
Imports EULYNX_Profile
Imports SySimFWK
Imports SMSupport
Imports SySimEXEC
Imports VBSimLibs.StateProviders

Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
'''   S_SCI_T12 Axle counter main section
'''  PulseIndicator   Server   0dae0283_7e96_4319_a226_b705e68c9af8
''' </summary>
<ToolboxItem(True)>
Public Class S_SCI_T12
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "S_SCI_T12:PulseIndicator"
    Private LastScanTime As TimeSpan

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' Creates the core on first request only. Assigning SimCore also attaches the Handles
        ' methods below to that core's events.
        If SimCore Is Nothing Then
            SimCore = New S_SCI_T12_PulseIndicator_In_SubS_IO_SR("SubS_IO_SR.S_SCI_T12", Me)
            Dim tpe As Type = Me.GetType
            Dim ptpe As Type = tpe.BaseType
            ' Any base class that declares a SimCore property, in any case and with any
            ' visibility, is given this same core.
            While ptpe IsNot Nothing
                Dim Pi As System.Reflection.PropertyInfo = ptpe.GetProperty("SimCore", Reflection.BindingFlags.[Public] Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If Pi IsNot Nothing Then
                    Pi.SetValue(Me, SimCore, Nothing)
                End If
                ptpe = ptpe.BaseType
            End While
            ' The cast expects the core to hold a port named inp of type OInputPort(Of PulsedIn).
            inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))
        End If
        Return SimCore
    End Function

#Region "State_Provider"

    ''' <summary>
    ''' Runs on each advance of simulation time. It passes Tm with a default Duration as the bound
    ''' for the queued step.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim Dmax As New Duration
        SMQueueStep(Tm, Dmax)
    End Sub

    ''' <summary>
    ''' Runs at simulation start. It initialises the state machine with the flag False before any
    ''' advance arrives.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    ''' <summary>
    ''' Runs at simulation end and terminates the state machine started in OnSimulationStart.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub

#End Region
End Class

Public Class S_SCI_T12_PulseIndicator_In_SubS_IO_SR
    Inherits OSimDeviceCore

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        MyBase.SetStudioId("d1edd1b9-f02c-435a-8a54-07c28ec1aafb")

        ' The port is named inp so that GetSimCore can find it. Its type, PulsedIn, must match the
        ' cast there.
        With CObj(New InputPort_inp("inp", Me, CType(D, S_SCI_T12)))
            .SetStudioId("a33e2be1-6c60-497e-83a1-ebfd4926b1c5")
        End With
    End Sub

    ''' <summary>
    ''' Only calls the base UnBind. This core makes no port binding of its own.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Master As OSimDeviceCore = Nothing
        MyBase.UnBind()
    End Sub

    Public Class InputPort_inp
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_T12)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
