' Wraps a PulseButton as a simulation core with one PulsedOut output port, "outp". The constructor
' tags the core and port with fixed studio identifiers. Bind finds every core named
' "SubS_TDS.F2gen" through the simulation master and connects "outp" to each one's
' "T1in_Power_On_Detected" port. Those cores must be registered before Bind runs, since they are
' found by name.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
#If SYSIM_GUI Then
Imports HMIWidgets.LEDFeedback.LEDMultiColor
Imports EULYNX_Profile.Controls.OutputTextBox
Imports EULYNX_Profile.Controls.PulseButton
#End If
Namespace Simulator_TDS.SubS_TDSPackage
    Public Class Gen_T1_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Sub New(ByVal N As String, ByVal D As PulseButton)
            MyBase.New(D, N)
            SetStudioId("77e2b446-4722-467c-94d4-caeb7469bdfa")
            ' Declaring px As Object makes the SetStudioId call below resolve at run time.
            Dim px As Object = New OutputPort_outp("outp", Me, D)
            px.SetStudioId("e928c5dd-cb16-4aa5-aae6-726f84a6883d")
        End Sub


        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim DestCore As OSimDeviceCore = Nothing
            ' Bind clears bindings first, so repeated calls replace the wiring rather than adding
            ' to it.
            UnBind()
            ' Every core with this name receives the pulse. If no core matches, "outp" stays
            ' unbound.
            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F2gen")
                BindPort(DestCore, "outp", "T1in_Power_On_Detected", ErrList)
            Next

        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of PulsedOut)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Gen_T1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class
End Namespace
