' Wraps a PulseButton as a simulation core with one output port, "outp", which carries PulsedOut
' values. The constructor tags the core and port with fixed studio identifiers. Bind then asks the
' simulation master for every core named "SubS_TDS.H1" and connects "outp" to each one's
' "HilfFinished_Data_Update" port. Those cores must already be registered when Bind runs, because
' they are found by name.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
#If SYSIM_GUI Then
Imports HMIWidgets.LEDFeedback.LEDMultiColor
Imports EULYNX_Profile.Controls.OutputTextBox
Imports EULYNX_Profile.Controls.PulseButton
#End If
Namespace Simulator_TDS.SubS_TDSPackage
    Public Class Gen_Finish_Data_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Sub New(ByVal N As String, ByVal D As PulseButton)
            MyBase.New(D, N)
            SetStudioId("101ced2c-0988-47bf-bb90-3f9d7c07ff87")
            ' px is declared As Object, so SetStudioId on the next line is resolved at run time.
            Dim px As Object = New OutputPort_outp("outp", Me, D)
            px.SetStudioId("93967128-e6c9-42e0-a29c-968255b23c2a")
        End Sub


        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim DestCore As OSimDeviceCore = Nothing
            ' Bind clears old bindings first, so each call starts from no connections before it
            ' rewires.
            UnBind()
            ' Every core with this name is bound, so one pulse reaches all of them. If no core
            ' matches, the loop does nothing and "outp" stays unbound.
            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.H1")
                BindPort(DestCore, "outp", "HilfFinished_Data_Update", ErrList)
            Next

        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of PulsedOut)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Gen_Finish_Data)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class
End Namespace
