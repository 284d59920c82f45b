' Wraps a PulseButton as a simulation core whose single output port, "outp", sends PulsedOut
' values. The constructor tags the core and port with fixed studio identifiers. Bind looks up
' every core named "SubS_TDS.H1" through the simulation master and connects "outp" to each one's
' "HilfMDM_Maintenance_Commanded" port. Those cores must exist before Bind is called.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
#If SYSIM_GUI Then
Imports HMIWidgets.LEDFeedback.LEDMultiColor
Imports EULYNX_Profile.Controls.OutputTextBox
Imports EULYNX_Profile.Controls.PulseButton
#End If
Namespace Simulator_TDS.SubS_TDSPackage
    Public Class Gen_Maintenance_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Sub New(ByVal N As String, ByVal D As PulseButton)
            MyBase.New(D, N)
            SetStudioId("a89c5e88-0233-46e9-9b25-cc3de25e4041")
            ' Because px is Object, the SetStudioId call that follows is late-bound.
            Dim px As Object = New OutputPort_outp("outp", Me, D)
            px.SetStudioId("93a4e77d-1b99-4ce1-8346-90aee9fc237f")
        End Sub


        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim DestCore As OSimDeviceCore = Nothing
            ' Bind clears old bindings first, so rebinding replaces the earlier wiring instead of
            ' adding to it.
            UnBind()
            ' All cores that match the name get a binding. If none match, the port is left
            ' unconnected, and BindPort receives the caller's ErrList.
            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.H1")
                BindPort(DestCore, "outp", "HilfMDM_Maintenance_Commanded", ErrList)
            Next

        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of PulsedOut)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Gen_Maintenance)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class
End Namespace
