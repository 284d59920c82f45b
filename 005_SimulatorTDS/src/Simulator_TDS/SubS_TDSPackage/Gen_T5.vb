' Wraps a PulseButton control, Gen_T5, with a simulation core that holds one PulsedOut output port
' named "outp". Bind connects this single port to the port "T5in_SCP_Connection_Established" on
' every core named "SubS_TDS.F1gen" and also on every core named "SubS_TDS.S1Gen". GetSimCore
' creates the core on its first call, copies it into ancestor SimCore properties and sets the
' control's outp from it.
Imports SySimFWK
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage

    Public Class Gen_T5_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Gen_T5)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim DestCore As OSimDeviceCore
            DestCore = Nothing

            ' One UnBind covers both loops below, so the two groups of links are always rebuilt
            ' together.
            UnBind()

            ' Both loops use the same source and target port names; only the looked-up core name
            ' differs. An empty lookup simply skips its own loop without affecting the other.
            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1gen")
                Me.BindPort(DestCore, "outp", "T5in_SCP_Connection_Established", ErrList)
            Next

            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1Gen")
                Me.BindPort(DestCore, "outp", "T5in_SCP_Connection_Established", ErrList)
            Next

        End Sub

        ''' <summary>
        ''' D is converted implicitly to the port's Gen_T5 owner type, so it must be a Gen_T5 at run
        ''' time, as Me is in GetSimCore.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            Me.SetStudioId("d05d3186-725f-4c53-928a-3626959ae784")

            'Add ComponentBase Output Ports
            Dim NewOutPort As Object = New Gen_T5_PulseButton_In_SubS_TDS.OutputPort_outp("outp", Me, D)
            NewOutPort.SetStudioId("169fec95-1cfa-4446-8177-b02d135b9a32")
        End Sub

    End Class

<Global.System.ComponentModel.ToolboxItem(True)>
Public Class Gen_T5
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice

#Region "SySimControl"

    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Gen_T5:PulseButton"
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
        ' The core is built only once per control, and every later call returns that same
        ' instance.
        If SimCore Is Nothing Then

            SimCore = New Gen_T5_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T5", Me)

            Dim xType As Type = Me.GetType
            While Not xType.BaseType Is Nothing
                xType = xType.BaseType
                Dim xProp = xType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If Not xProp Is Nothing Then
                    xProp.SetValue(Me, SimCore)
                End If
            End While

            ' The name must match the "outp" given in the core's constructor, or this lookup will
            ' not find the port.
            Me.outp = SimCore.GetOutPorts("outp")

        End If

        Return SimCore
    End Function

#End Region

End Class
End Namespace
