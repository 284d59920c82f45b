' Runs the S_SCI_T6 pulse indicator in the simulation, and defines the core for the T7 indicator.
' GetSimCore builds the core once, shares it with ancestor SimCore properties through reflection,
' and caches the "inp" input port. Assigning the WithEvents SimCore hooks three handlers that
' drive a state machine across a run: initialise at start, queue a step at each time advance, and
' terminate at the end. The T7 core owns one PulsedIn port, "inp", and binds nothing itself.
Imports System.ComponentModel
Imports SySimFWK
Imports SySimFWK.OSimDeviceCore
Imports EULYNX_Profile.Controls.PulseIndicator
Imports EULYNX_Profile.Data_Types



Namespace Simulator_IO.SubS_IO_SRPackage
<ToolboxItem(True)> _
Partial Public Class S_SCI_T6
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "S_SCI_T6:PulseIndicator"
    Private LastScanTime As TimeSpan
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New S_SCI_T6_PulseIndicator_In_SubS_IO_SR("SubS_IO_SR.S_SCI_T6", Me)

            '""""" Search protected variable SimCore in base classes """""
            Dim CurrentType As Type = Me.GetType()
            Do
                Dim base As Type = CurrentType.BaseType

                If base Is Nothing Then Exit Do
                Dim Prop As Reflection.PropertyInfo = Nothing
                Prop = base.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase _
                                                   Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)

                If Prop IsNot Nothing Then

                    Prop.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            Loop
            '""""" Initialize ports with the correct assignment """""
            inp = SimCore.GetInPorts("inp")

        End If
        ' Returns the same instance on every call, including the call that created it.
        Return SimCore
    End Function

    ''' <summary>
    ''' For example, an advance to 00:00:02 queues a step targeting that time, paired with a new
    ''' default Duration.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim d As New SMSupport.Duration
        SMQueueStep(Tm, d)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class 'S_SCI_T6

Public Class S_SCI_T7_PulseIndicator_In_SubS_IO_SR
    Inherits OSimDeviceCore


    ''' <summary>
    ''' Only UnBind runs here, so this core removes its old links and makes no new ones.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim n As OSimDeviceCore = Nothing
        MyBase.UnBind()

    End Sub
    Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        MyBase.SetStudioId("ee37d3bd-898e-436f-bada-8b4369e82447")
        Dim p_inp = New InputPort_inp("inp", Me, D)
        With p_inp
            .SetStudioId("62408905-a057-4575-b65d-7d9acea8d213")
        End With
    End Sub

    Public Class InputPort_inp
        Inherits OInputPort(Of PulsedIn)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_T7)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

End Namespace
