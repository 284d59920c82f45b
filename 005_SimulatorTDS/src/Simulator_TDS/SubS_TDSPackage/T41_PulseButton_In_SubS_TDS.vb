' Simulation core for pulse button T41. Its constructor registers the PulsedOut output port outp,
' owned by the T41 control. Bind connects it to input T41in_Visual_Sweeping_Confirmed on cores
' named SubS_TDS.F9.
Imports EULYNX_Profile
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
    Public Class T41_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Class OutputPort_outp
            Inherits OOutputPort(Of Data_Types.PulsedOut)

            Sub New(N As String, Core As OSimDeviceCore, PortOwner As T41)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class



        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim BoundSimCore As OSimDeviceCore = Nothing
            ' Runs first. Every core returned under SubS_TDS.F9 is linked, and an empty result
            ' links nothing.
            UnBind()
            For Each BoundSimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F9")
                Me.BindPort(BoundSimCore, "outp", "T41in_Visual_Sweeping_Confirmed", ErrList)
            Next
        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)

            MyBase.New(D, N)
            SetStudioId("d023e16d-cdbf-41d2-9599-8740c3eea5f7")
            Dim Port As Object = New OutputPort_outp("outp", Me, D)
            Port.SetStudioId("a62f381c-7f41-49bb-9b79-5b35cf0b0f66")
        End Sub

    End Class
End Namespace
