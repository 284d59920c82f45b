' Wraps a PulseButton control, Gen_T7, with a simulation core that holds one PulsedOut output port
' named "outp". Bind links that port to "T7in_Invalid_Or_Missing_Basic_Data" on each core named
' "SubS_TDS.F2gen". GetSimCore builds the core once, shares it with the control's ancestors and
' points the control's outp at the port.
Imports SySimFWK
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage

    Public Class Gen_T7_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Gen_T7)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim DestCore As OSimDeviceCore
            DestCore = Nothing

            ' UnBind comes first, so each Bind rebuilds the links from scratch rather than adding
            ' to the earlier ones.
            UnBind()

            ' Each core under this name gets a link; if the lookup is empty, nothing is bound.
            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F2gen")
                Me.BindPort(DestCore, "outp", "T7in_Invalid_Or_Missing_Basic_Data", ErrList)
            Next

        End Sub

        ''' <summary>
        ''' D is passed where a Gen_T7 is expected through an implicit narrowing conversion, so it
        ''' must be a Gen_T7 at run time; GetSimCore passes Me.
        ''' </summary>
        Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            Me.SetStudioId("a3e35fe6-8a8d-48cb-a926-3de8dcc3622f")

            'Add ComponentBase Output Ports
            Dim NewOutPort As Object = New Gen_T7_PulseButton_In_SubS_TDS.OutputPort_outp("outp", Me, D)
            ' SetStudioId is late-bound because NewOutPort is an Object; the port is later found
            ' on the core by the name "outp".
            NewOutPort.SetStudioId("c0c96eda-eec6-4f7b-b405-d6a0b0102e32")
        End Sub

    End Class

<Global.System.ComponentModel.ToolboxItem(True)>
Public Class Gen_T7
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice

#Region "SySimControl"

    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Gen_T7:PulseButton"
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

            SimCore = New Gen_T7_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T7", Me)

            Dim xType As Type = Me.GetType
            While Not xType.BaseType Is Nothing
                xType = xType.BaseType
                Dim xProp = xType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If Not xProp Is Nothing Then
                    xProp.SetValue(Me, SimCore)
                End If
            End While

            ' The name matches the one given in the constructor, so the lookup returns the port
            ' created there.
            Me.outp = SimCore.GetOutPorts("outp")

        End If

        Return SimCore
    End Function

#End Region

End Class
End Namespace
