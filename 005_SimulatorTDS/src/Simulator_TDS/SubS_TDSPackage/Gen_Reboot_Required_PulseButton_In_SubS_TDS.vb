' Wraps a PulseButton as a simulation core with one PulsedOut output port, "outp". The constructor
' tags the core and port with fixed studio identifiers. Bind finds every core named "SubS_TDS.H1"
' through the simulation master and connects "outp" to each one's "HilfMDM_Reboot_Required" port.
' Those target cores must already be registered when Bind runs.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
#If SYSIM_GUI Then
Imports HMIWidgets.LEDFeedback.LEDMultiColor
Imports EULYNX_Profile.Controls.OutputTextBox
Imports EULYNX_Profile.Controls.PulseButton
#End If
Namespace Simulator_TDS.SubS_TDSPackage
    Public Class Gen_Reboot_Required_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Sub New(ByVal N As String, ByVal D As PulseButton)
            MyBase.New(D, N)
            SetStudioId("e9450cbd-f3ac-488b-a905-3ed1ac9e5e3d")
            ' Because px is declared As Object, the next call is resolved at run time.
            Dim px As Object = New OutputPort_outp("outp", Me, D)
            px.SetStudioId("e722444b-b449-4198-8b96-e89dca600f5a")
        End Sub


        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim DestCore As OSimDeviceCore = Nothing
            ' Bind clears earlier bindings first, so calling it again rewires from an empty state.
            UnBind()
            ' A pulse fans out to every matching core. If no core has this name, the loop body
            ' never runs.
            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.H1")
                BindPort(DestCore, "outp", "HilfMDM_Reboot_Required", ErrList)
            Next

        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of PulsedOut)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Gen_Reboot_Required)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class
End Namespace
