' Wraps an OutputTextBox as a simulation core with one String input port, "inp". The constructor
' tags the core and its port with fixed studio identifiers. Bind only clears bindings, so this
' core never connects outward and only receives values sent to "inp".
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
#If SYSIM_GUI Then
Imports HMIWidgets.LEDFeedback.LEDMultiColor
Imports EULYNX_Profile.Controls.OutputTextBox
#End If
Namespace Simulator_TDS.SubS_TDSPackage
    Public Class Gen_D60_OutputTextBox_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Sub New(ByVal N As String, ByVal D As OutputTextBox)
            MyBase.New(D, N)
            SetStudioId("c6515771-30f3-4e24-92fc-da54ac6e2d1f")
            ' px is declared As Object, so the SetStudioId call on the next line is bound late, at
            ' run time.
            Dim px As Object = New InputPort_inp("inp", Me, D)
            px.SetStudioId("174660b3-cc1d-4413-9bbc-8b57309fa74c")
        End Sub

        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim rxout As OSimDeviceCore = Nothing
            ' There are no targets to wire, so clearing bindings is all Bind does.
            UnBind()
        End Sub

        Public Class InputPort_inp
            Inherits OInputPort(Of String)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Gen_D60)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class
End Namespace
