' Wraps an OutputTextBox as a simulation core with one String input port, "inp". The constructor
' tags the core and port with fixed studio identifiers. Bind only clears bindings, so this core
' makes no outgoing connections and just receives values sent to "inp".
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
#If SYSIM_GUI Then
Imports HMIWidgets.LEDFeedback.LEDMultiColor
Imports EULYNX_Profile.Controls.OutputTextBox
#End If
Namespace Simulator_TDS.SubS_TDSPackage
    Public Class Gen_d51_OutputTextBox_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Sub New(ByVal N As String, ByVal D As OutputTextBox)
            MyBase.New(D, N)
            SetStudioId("7d0d9ab2-9200-4265-a689-2b33340a59da")
            ' px is typed as the port class, so the SetStudioId call below is checked at compile
            ' time.
            Dim px As New InputPort_inp("inp", Me, D)
            px.SetStudioId("d0497cd7-cb31-4ed8-9b06-5f03311f167f")
        End Sub

        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim rxout As OSimDeviceCore = Nothing
            ' With no targets to wire, Bind leaves the core without bindings of its own.
            UnBind()
        End Sub

        Public Class InputPort_inp
            Inherits OInputPort(Of String)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Gen_d51)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class
End Namespace
