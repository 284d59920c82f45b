' Wraps a PulseButton control, Gen_Triggered_Reset, with a simulation core that holds one
' PulsedOut output port named "outp". Bind links that port to "HilfMDM_Triggered_Reset" on each
' core named "SubS_TDS.H1". GetSimCore creates the core on its first call, stores it in ancestor
' SimCore properties and sets the control's outp to the core's port.
Imports SySimFWK
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage

    Public Class Gen_Triggered_Reset_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Gen_Triggered_Reset)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim DestCore As OSimDeviceCore
            DestCore = Nothing

            ' UnBind runs first, so calling Bind again replaces the earlier links instead of
            ' adding to them.
            UnBind()

            ' Any number of cores may match this name, and each one gets a link; with none, the
            ' port stays unbound.
            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.H1")
                Me.BindPort(DestCore, "outp", "HilfMDM_Triggered_Reset", ErrList)
            Next

        End Sub

        ''' <summary>
        ''' D is narrowed implicitly to the port's Gen_Triggered_Reset owner type, so it must be one
        ''' at run time; GetSimCore passes Me.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            Me.SetStudioId("cfdaf22d-afe7-4d2c-877b-cab4b97501e4")

            'Add ComponentBase Output Ports
            Dim NewOutPort As Object = New Gen_Triggered_Reset_PulseButton_In_SubS_TDS.OutputPort_outp("outp", Me, D)
            NewOutPort.SetStudioId("74d67416-36a0-490a-ad40-a141aa1a3e69")
        End Sub

    End Class

<Global.System.ComponentModel.ToolboxItem(True)>
Public Class Gen_Triggered_Reset
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice

#Region "SySimControl"

    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Gen_Triggered_Reset:PulseButton"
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
        If SimCore Is Nothing Then

            SimCore = New Gen_Triggered_Reset_PulseButton_In_SubS_TDS("SubS_TDS.Gen_Triggered_Reset", Me)

            Dim xType As Type = Me.GetType
            ' The walk begins at the direct base type and ends after System.Object. Each SimCore
            ' instance property it finds, public or not and in any case, is set to the same core.
            While Not xType.BaseType Is Nothing
                xType = xType.BaseType
                Dim xProp = xType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If Not xProp Is Nothing Then
                    xProp.SetValue(Me, SimCore)
                End If
            End While

            ' This works only because the core's constructor has already added "outp".
            Me.outp = SimCore.GetOutPorts("outp")

        End If

        Return SimCore
    End Function

#End Region

End Class
End Namespace
