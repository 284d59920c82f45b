' Simulation core for pulse button T40. Its constructor creates the PulsedOut output port outp,
' owned by the T40 control. Bind connects outp only to input T40in_Sweeping_Successful on cores
' named SubS_TDS.F7.
Imports EULYNX_Profile
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
    Public Class T40_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Class OutputPort_outp
            Inherits OOutputPort(Of Data_Types.PulsedOut)

            Sub New(N As String, Core As OSimDeviceCore, PortOwner As T40)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class



        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim BoundSimCore As OSimDeviceCore = Nothing
            ' Called before linking. If no core is named SubS_TDS.F7, the loop runs zero times and
            ' no link is made.
            UnBind()
            For Each BoundSimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F7")
                Me.BindPort(BoundSimCore, "outp", "T40in_Sweeping_Successful", ErrList)
            Next
        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)

            MyBase.New(D, N)
            SetStudioId("57a79c5d-f296-4455-966d-6d37df41af09")
            Dim Port As Object = New OutputPort_outp("outp", Me, D)
            Port.SetStudioId("2f3dbab7-d36b-4d57-8cb2-e10493718ffa")
        End Sub

    End Class
End Namespace
