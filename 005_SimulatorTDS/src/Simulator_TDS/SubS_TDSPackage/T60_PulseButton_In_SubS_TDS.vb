' Simulation core for pulse button T60. Its constructor adds the PulsedOut output port outp, owned
' by the T60 control. Bind links outp to input T60in_Passing_Against_Reference_Direction on cores
' named SubS_TDS.F13.
Imports EULYNX_Profile
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
    Public Class T60_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Class OutputPort_outp
            Inherits OOutputPort(Of Data_Types.PulsedOut)

            Sub New(N As String, Core As OSimDeviceCore, PortOwner As T60)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class



        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim BoundSimCore As OSimDeviceCore = Nothing
            ' Runs first. Every core found under SubS_TDS.F13 gets a link, and an empty lookup
            ' leaves the port unconnected.
            UnBind()
            For Each BoundSimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F13")
                Me.BindPort(BoundSimCore, "outp", "T60in_Passing_Against_Reference_Direction", ErrList)
            Next
        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)

            MyBase.New(D, N)
            SetStudioId("e783f675-4ed5-4750-88a6-8aac086b424f")
            Dim Port As Object = New OutputPort_outp("outp", Me, D)
            Port.SetStudioId("c00dcb5b-e46c-478f-92ee-fd395871270b")
        End Sub

    End Class
End Namespace
