' Wraps a PulseButton control, Gen_T48, with a simulation core that holds one PulsedOut output
' port named "outp". GetSimCore builds the core on its first call, and the core's constructor
' creates the port. GetSimCore then hands the core to the SimCore properties of the control's
' ancestors and points the control's outp at the port. Bind links that port to
' "T48in_Disable_Or_Disconnect_PDI_EfeS" on each core named "SubS_TDS.S1Gen".
Imports SySimFWK
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage

    Public Class Gen_T48_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Gen_T48)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim DestCore As OSimDeviceCore
            DestCore = Nothing

            ' UnBind runs first, so each call to Bind starts from the unbound state instead of
            ' adding to the links from an earlier call.
            UnBind()

            ' If no core is registered under this name, the loop body never runs and the port
            ' stays unbound.
            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1Gen")
                Me.BindPort(DestCore, "outp", "T48in_Disable_Or_Disconnect_PDI_EfeS", ErrList)
            Next

        End Sub

        ''' <summary>
        ''' D reaches a PortOwner parameter typed Gen_T48 through an implicit narrowing conversion,
        ''' so D must really be a Gen_T48 at run time; GetSimCore meets this by passing Me.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            Me.SetStudioId("88ec37f0-e07c-494e-a806-66b03fd5861c")

            'Add ComponentBase Output Ports
            Dim NewOutPort As Object = New Gen_T48_PulseButton_In_SubS_TDS.OutputPort_outp("outp", Me, D)
            NewOutPort.SetStudioId("f9aefcd7-0992-454f-a891-ec2cc5f2a729")
        End Sub

    End Class

<Global.System.ComponentModel.ToolboxItem(True)>
Public Class Gen_T48
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice

#Region "SySimControl"

    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Gen_T48:PulseButton"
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

            SimCore = New Gen_T48_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T48", Me)

            Dim xType As Type = Me.GetType
            While Not xType.BaseType Is Nothing
                xType = xType.BaseType
                Dim xProp = xType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If Not xProp Is Nothing Then
                    xProp.SetValue(Me, SimCore)
                End If
            End While

            ' This lookup succeeds because the core's constructor has already added a port under
            ' the same name, "outp".
            Me.outp = SimCore.GetOutPorts("outp")

        End If

        Return SimCore
    End Function

#End Region

End Class
End Namespace
