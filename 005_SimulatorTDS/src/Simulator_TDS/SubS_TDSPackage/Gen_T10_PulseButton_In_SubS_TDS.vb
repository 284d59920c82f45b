' Wraps a PulseButton as a simulation core with one PulsedOut output port, "outp". The constructor
' tags the core and port with fixed studio identifiers. Bind connects "outp" to the
' "T10in_SCP_Connection_Terminated" port on two groups of cores: first every core named
' "SubS_TDS.F1gen", then every core named "SubS_TDS.S1Gen". One pulse therefore reaches both
' groups. All those cores must exist before Bind is called.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
#If SYSIM_GUI Then
Imports HMIWidgets.LEDFeedback.LEDMultiColor
Imports EULYNX_Profile.Controls.OutputTextBox
Imports EULYNX_Profile.Controls.PulseButton
#End If
Namespace Simulator_TDS.SubS_TDSPackage
    Public Class Gen_T10_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Sub New(ByVal N As String, ByVal D As PulseButton)
            MyBase.New(D, N)
            SetStudioId("a89674aa-3e6f-4b4e-b069-4f69fd0b87a3")
            ' px is Object, so SetStudioId below is late-bound.
            Dim px As Object = New OutputPort_outp("outp", Me, D)
            px.SetStudioId("00d4c39e-ce17-4046-8bd1-f796ecc5e7d9")
        End Sub


        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim DestCore As OSimDeviceCore = Nothing
            ' Bind clears bindings once, before both loops, so the second loop adds to the first
            ' loop's bindings instead of replacing them.
            UnBind()
            ' For example, with one F1gen core and one S1Gen core, "outp" ends up with two
            ' bindings, one from each loop. A name with no matches simply adds none.
            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1gen")
                BindPort(DestCore, "outp", "T10in_SCP_Connection_Terminated", ErrList)
            Next

            ' This loop targets the same destination port name as the first loop, on a different
            ' set of cores.
            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1Gen")
                BindPort(DestCore, "outp", "T10in_SCP_Connection_Terminated", ErrList)
            Next

        End Sub

        Public Class OutputPort_outp
            Inherits OOutputPort(Of PulsedOut)

            Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Gen_T10)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class
End Namespace
