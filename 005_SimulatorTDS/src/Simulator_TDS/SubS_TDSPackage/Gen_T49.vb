' Wraps a PulseButton control, Gen_T49, with a simulation core that holds one PulsedOut output
' port named "outp". Bind links that port to "T49in_Enable_Or_Connect_PDI_EfeS" on each core named
' "SubS_TDS.S1Gen". GetSimCore builds the core once, shares it with the control's ancestors and
' points the control's outp at the port.
Imports SySimFWK
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage

    Public Class Gen_T49_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Gen_T49)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim DestCore As OSimDeviceCore
            DestCore = Nothing

            ' UnBind comes first, so calling Bind again does not stack new links on top of the
            ' earlier ones.
            UnBind()

            ' Each matching core gets its own link; when the lookup finds no core, nothing is
            ' bound.
            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1Gen")
                Me.BindPort(DestCore, "outp", "T49in_Enable_Or_Connect_PDI_EfeS", ErrList)
            Next

        End Sub

        Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            Me.SetStudioId("66f355bd-dec7-4e57-9525-313a67b76417")

            'Add ComponentBase Output Ports
            Dim NewOutPort As Object = New Gen_T49_PulseButton_In_SubS_TDS.OutputPort_outp("outp", Me, D)
            ' NewOutPort is declared As Object, so SetStudioId is late-bound. The port is not
            ' stored in a field here; GetSimCore later looks it up on the core by the name "outp".
            NewOutPort.SetStudioId("4b629a54-9323-414f-9eec-3a0f68b49e74")
        End Sub

    End Class

<Global.System.ComponentModel.ToolboxItem(True)>
Public Class Gen_T49
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice

#Region "SySimControl"

    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Gen_T49:PulseButton"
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

            SimCore = New Gen_T49_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T49", Me)

            Dim xType As Type = Me.GetType
            ' The walk starts at the direct base type, so the control's own type is skipped, and
            ' it stops after System.Object. At each level where GetProperty finds an instance
            ' property named SimCore (any case, public or not), that property is set to the new
            ' core, so base-class code reading SimCore sees this core.
            While Not xType.BaseType Is Nothing
                xType = xType.BaseType
                Dim xProp = xType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If Not xProp Is Nothing Then
                    xProp.SetValue(Me, SimCore)
                End If
            End While

            Me.outp = SimCore.GetOutPorts("outp")

        End If

        Return SimCore
    End Function

#End Region

End Class
End Namespace
