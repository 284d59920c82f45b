' Simulation core for pulse button T59. Its constructor creates the PulsedOut output port outp,
' owned by the T59 control. Bind connects outp to input T59in_Passing_In_Reference_Direction on
' cores named SubS_TDS.F13.
Imports EULYNX_Profile
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
    Public Class T59_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Class OutputPort_outp
            Inherits OOutputPort(Of Data_Types.PulsedOut)

            Sub New(N As String, Core As OSimDeviceCore, PortOwner As T59)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class



        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim BoundSimCore As OSimDeviceCore = Nothing
            ' Runs before linking. Each core returned under SubS_TDS.F13 is linked, and none
            ' returned means no link.
            UnBind()
            For Each BoundSimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F13")
                Me.BindPort(BoundSimCore, "outp", "T59in_Passing_In_Reference_Direction", ErrList)
            Next
        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)

            MyBase.New(D, N)
            SetStudioId("7e30641c-7162-4ec3-aef4-faae3b123b78")
            Dim Port As Object = New OutputPort_outp("outp", Me, D)
            Port.SetStudioId("df9f2651-5724-41f4-90bb-56c877dc24b7")
        End Sub

    End Class
End Namespace
