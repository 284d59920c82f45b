' Wraps an OutputTextBox as a simulation core with one String input port, "inp", and no outgoing
' connections. The constructor tags the core and its port with fixed studio identifiers. Bind only
' clears existing bindings, so this core never wires itself to other cores and can only receive
' values sent to "inp".
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
#If SYSIM_GUI Then
Imports HMIWidgets.LEDFeedback.LEDMultiColor
Imports EULYNX_Profile.Controls.OutputTextBox
Imports EULYNX_Profile.Controls.PulseButton
#End If
Namespace Simulator_TDS.SubS_TDSPackage
    Public Class Gen_D15_OutputTextBox_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Sub New(ByVal N As String, ByVal D As OutputTextBox)
            ' The base constructor takes the control first and the name second, the reverse of
            ' this constructor's parameter order.
            MyBase.New(D, N)
            SetStudioId("dd06d5bd-167f-45ac-8210-6e94856d00a2")
            ' px is typed as the port class, so the SetStudioId call below is checked at compile
            ' time.
            Dim px As New InputPort_inp("inp", Me, D)
            px.SetStudioId("f47f2565-80e9-4109-990a-5034f266e35c")
        End Sub

        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim rxout As OSimDeviceCore = Nothing
            ' There is nothing to wire, so Bind ends with the core holding no bindings of its own.
            UnBind()
        End Sub

        Public Class InputPort_inp
            Inherits OInputPort(Of String)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Gen_D15)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class
End Namespace
