' Simulation core for pulse button T2. It owns one PulsedOut output port. Bind sends that port to
' input T2in_Power_Off_Detected of each core named SubS_P_SR_Non_4W_IF_2.F_EST_Gen, after first
' calling UnBind.
Imports SySimFWK

Public Class In_EST_T2_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

#Region " Binding "


    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Me.UnBind()

        ' Every core with that name gets the connection; with none, the loop does nothing and no
        ' error is added here.
        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.F_EST_Gen")
            Me.BindPort(DestCore, "outp", "T2in_Power_Off_Detected", ErrList)
        Next
    End Sub

#End Region

#Region " Ports "

    Public Class OutputPort_outp : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_EST_T2)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

#End Region

#Region " PulseButton Constructor "

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)

        SetStudioId("65afcf21-faaa-4f08-b176-81831f2dad11")


        Dim out_outp_Port = New OutputPort_outp("outp", Me, D)
        out_outp_Port.SetStudioId("fe5f345d-d47b-4029-8740-da675d345502")


    End Sub

#End Region

End Class
