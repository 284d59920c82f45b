' Wraps an OutputTextBox as a simulation core with one String input port, "inp". The constructor
' tags the core and its port with fixed studio identifiers. Bind only clears bindings, so this
' core makes no outgoing connections and only receives values sent to "inp".
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
#If SYSIM_GUI Then
Imports HMIWidgets.LEDFeedback.LEDMultiColor
Imports EULYNX_Profile.Controls.OutputTextBox
#End If
Namespace Simulator_TDS.SubS_TDSPackage
    Public Class Gen_D60N_OutputTextBox_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Sub New(ByVal N As String, ByVal D As OutputTextBox)
            MyBase.New(D, N)
            SetStudioId("ab8057a8-fec1-4e93-ab94-ca91571bf09f")
            ' px is declared As Object, so the SetStudioId call on the next line is resolved late,
            ' at run time.
            Dim px As Object = New InputPort_inp("inp", Me, D)
            px.SetStudioId("c1c79b53-d094-4d7c-b143-ac26046d6f63")
        End Sub

        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim rxout As OSimDeviceCore = Nothing
            ' There are no destinations, so UnBind is the whole of Bind.
            UnBind()
        End Sub

        Public Class InputPort_inp
            Inherits OInputPort(Of String)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Gen_D60N)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class
End Namespace
