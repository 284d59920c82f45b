' Wraps a PulseIndicator control, Gen_T6, with a simulation core that holds one PulsedIn input
' port named "inp". The control forwards the core's start, advance and end events to its own
' SMGInitialize, SMQueueStep and SMGTerminate. Bind only unbinds, so this core makes no outgoing
' links of its own. Because SimCore is a WithEvents field, the three handlers get events only
' after GetSimCore has assigned it.
Imports SySimFWK
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage

    Public Class Gen_T6_PulseIndicator_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Class InputPort_inp
            Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Gen_T6)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim SCO As OSimDeviceCore
            SCO = Nothing

            UnBind()

        End Sub

        ''' <summary>
        ''' D is narrowed implicitly to the port's Gen_T6 owner type, so it must be a Gen_T6 at run
        ''' time; GetSimCore passes Me.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
            MyBase.New(D, N)
            Me.SetStudioId("5b41b3ad-64af-4601-8a6d-59bf8be01e3b")

            'Add ComponentBase Input Ports
            Dim NewInPort As Object = New Gen_T6_PulseIndicator_In_SubS_TDS.InputPort_inp("inp", Me, D)
            ' The port is not kept in a field; GetSimCore finds it later on the core under "inp".
            NewInPort.SetStudioId("f01183eb-b749-4824-90c0-03c429b95983")
        End Sub

    End Class

<Global.System.ComponentModel.ToolboxItem(True)>
Public Class Gen_T6
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements SySimFWK.OISimDevice

#Region "SySimControl"

    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Gen_T6:PulseIndicator"
    <Global.System.ComponentModel.Category("SySim"), Global.System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' The core is created only on the first call; later calls return the same core without
        ' repeating the wiring.
        If SimCore Is Nothing Then

            SimCore = New Gen_T6_PulseIndicator_In_SubS_TDS("SubS_TDS.Gen_T6", Me)

            Dim xType As Type = Me.GetType
            While Not xType.BaseType Is Nothing
                xType = xType.BaseType
                Dim xProp = xType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If Not xProp Is Nothing Then
                    xProp.SetValue(Me, SimCore)
                End If
            End While

            ' This uses GetInPorts, not GetOutPorts, because the core's only port is the input
            ' "inp".
            Me.inp = SimCore.GetInPorts("inp")

        End If

        Return SimCore
    End Function

#End Region

#Region "Local Variables"


#End Region

    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        ' A fresh Duration is built for every advance and passed to SMQueueStep together with the
        ' target time Tm.
        Dim xDeltaT As Duration = New Duration
        Me.SMQueueStep(Tm, xDeltaT)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' Each simulation start calls SMGInitialize with False.
        Me.SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        Me.SMGTerminate()
    End Sub

End Class
End Namespace
