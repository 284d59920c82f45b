' Simulation core for pulse button T4. Its single PulsedOut output port is bound, on each Bind
' call, to input T4in_Booted of every core named SubS_P_SR_Non_4W_IF_2.F_EST_Gen.
Imports SySimFWK

Public Class In_EST_T4_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

#Region " Binding "


    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Me.UnBind()

        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.F_EST_Gen")
            ' Errors from BindPort land in ErrList; if no core matches the name, the loop body
            ' never runs and no error is recorded here.
            Me.BindPort(DestCore, "outp", "T4in_Booted", ErrList)
        Next
    End Sub

#End Region

#Region " Ports "

    Public Class OutputPort_outp : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_EST_T4)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

#End Region

#Region " PulseButton Constructor "

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)

        SetStudioId("9136f574-9cf3-4035-a6f6-5fb273d49694")


        Dim out_outp_Port = New OutputPort_outp("outp", Me, D)
        out_outp_Port.SetStudioId("360fb758-5c35-4392-b2ea-d27fdc20f334")


    End Sub

#End Region

End Class
