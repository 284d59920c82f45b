' Connects a pulse indicator control to the SySim framework through a lazily built device core,
' and defines another core class whose single input port "inp" carries PulsedIn values. SimCore is
' declared WithEvents, and its handlers route the core's start, advance and end events to
' SMGInitialize, SMQueueStep and SMGTerminate. GetSimCore must run before any of these handlers
' can fire, since they are wired only when SimCore is assigned.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.PulseIndicator
Imports SMSupport
Imports SySimFWK

Namespace Simulator_LC.SubS_LC_SRPackage
''' <summary>Implements the PulseIndicator of the Out_S_SCI_T12 object.</summary>
<ToolboxItem(True)>
Public Class Out_S_SCI_T12
    Inherits PulseIndicator
    Implements OISimDevice

    'SINGLETON 1: The simulation object
    ''' <summary>Represents the corresponding simulation object (C#-SySim framework object).</summary>
    Protected WithEvents SimCore As OSimDeviceCore

    ''' <inheritdoc/>
    <Category("SySim")>
    <Description("Control Tooltip")>
    Public Property SySimTooltip As String = "Out_S_SCI_T12:PulseIndicator"

    Private LastScanTime As TimeSpan

    ''' <inheritdoc/>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        'SINGLETON 3
        If SimCore Is Nothing Then

            'SINGLETON 2
            SimCore = New Out_S_SCI_T12_PulseIndicator_In_SubS_LC_SR("SubS_LC_SR.Out_S_SCI_T12", Me)

            'SINGLETON 5: Set SimCore for the base class
            Dim t As Type = MyClass.GetType
            Dim bt As Type = t.BaseType
            While bt IsNot Nothing
                ' Each ancestor type with a SimCore property, matched in any letter case and
                ' public or not, is given the same core.
                Dim pi = bt.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                If pi IsNot Nothing Then pi.SetValue(Me, SimCore, Nothing)
                bt = bt.BaseType
            End While

            'SINGLETON 6 (optional, used in control methods)
            inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore
    End Function

    ''' <inheritdoc/>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        ' Queues a step up to simulated time Tm, passing a new parameterless Duration.
        SMQueueStep(Tm, New Duration)
    End Sub

    ''' <inheritdoc/>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    ''' <inheritdoc/>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub

End Class

''' <summary>Represents the corresponding simulation object (C#-SySim framework object).</summary>
Public Class Out_S_SCI_T6_PulseIndicator_In_SubS_LC_SR
    Inherits OSimDeviceCore

    Class InputPort_inp
        Inherits OInputPort(Of PulsedIn)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Out_S_SCI_T6)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' Binding consists only of the base UnBind; ErrList receives nothing.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim c As OSimDeviceCore = Nothing
        MyBase.UnBind()
    End Sub

    Public Sub New(N As String, D As PulseIndicator)
        ' The base constructor's order is device, then name.
        MyBase.New(D, N)
        MyBase.SetStudioId("7bba71d2-91c8-4c53-a6a0-e7b35fe3c3d5")
        Dim p As Object
        ' The port is not kept in a field; GetSimCore fetches it from the core by the name "inp".
        ' D is narrowed to Out_S_SCI_T6 at run time.
        p = New InputPort_inp("inp", Me, D)
        p.SetStudioId("16a3a10e-515d-454b-af30-cd2d7be604ab")
    End Sub

End Class
End Namespace
