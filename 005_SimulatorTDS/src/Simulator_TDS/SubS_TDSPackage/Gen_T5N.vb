' Wraps a PulseButton control, Gen_T5N, with a simulation core that holds one PulsedOut output
' port named "outp". Bind links that port to "T5in_SIL_Not_Fulfilled" on each core named
' "SubS_TDS.F2gen". GetSimCore creates the core on its first call, stores it in ancestor SimCore
' properties and sets the control's outp to the core's port.
Imports SySimFWK
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage

    Public Class Gen_T5N_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Gen_T5N)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim DestCore As OSimDeviceCore
            DestCore = Nothing

            ' Clearing first keeps repeated Bind calls from adding duplicate links.
            UnBind()

            ' Every core found under this name is bound; if none is found, the port stays
            ' unconnected.
            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F2gen")
                Me.BindPort(DestCore, "outp", "T5in_SIL_Not_Fulfilled", ErrList)
            Next

        End Sub

        Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            Me.SetStudioId("c5c4d1af-a467-41bb-9a10-5b308e86c3a6")

            'Add ComponentBase Output Ports
            Dim NewOutPort As Object = New Gen_T5N_PulseButton_In_SubS_TDS.OutputPort_outp("outp", Me, D)
            ' The port lives only through the core it was given; GetSimCore retrieves it later by
            ' the name "outp".
            NewOutPort.SetStudioId("ee2c505f-8d5f-4a09-8c60-1c821a8a1a98")
        End Sub

    End Class

<Global.System.ComponentModel.ToolboxItem(True)>
Public Class Gen_T5N
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice

#Region "SySimControl"

    ''' <summary>
    ''' The field is assigned lazily in GetSimCore; being WithEvents, any Handles clauses on it
    ''' apply only after that assignment.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Gen_T5N:PulseButton"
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

            SimCore = New Gen_T5N_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T5N", Me)

            Dim xType As Type = Me.GetType
            ' Each base type up to System.Object is checked for a SimCore instance property,
            ' matched case-insensitively, and every one found receives the same core.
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
