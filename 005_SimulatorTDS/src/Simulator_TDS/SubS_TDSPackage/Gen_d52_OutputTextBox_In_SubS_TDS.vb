' Wraps an OutputTextBox as a simulation core with one String input port, "inp". The constructor
' tags the core and port with fixed studio identifiers. Bind only clears bindings, so this core
' never connects outward and only receives what other cores send to "inp".
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
#If SYSIM_GUI Then
Imports HMIWidgets.LEDFeedback.LEDMultiColor
Imports EULYNX_Profile.Controls.OutputTextBox
#End If
Namespace Simulator_TDS.SubS_TDSPackage
    Public Class Gen_d52_OutputTextBox_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Sub New(ByVal N As String, ByVal D As OutputTextBox)
            MyBase.New(D, N)
            SetStudioId("9639b6d7-6b4b-4bf7-bc22-50120315a8be")
            ' px is declared As Object, so SetStudioId on the next line is bound late, at run
            ' time.
            Dim px As Object = New InputPort_inp("inp", Me, D)
            px.SetStudioId("4ce05cbb-3ef9-4516-91a4-77d626b02086")
        End Sub

        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim rxout As OSimDeviceCore = Nothing
            ' There are no destinations, so clearing bindings is all Bind does.
            UnBind()
        End Sub

        Public Class InputPort_inp
            Inherits OInputPort(Of String)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Gen_d52)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class
End Namespace
