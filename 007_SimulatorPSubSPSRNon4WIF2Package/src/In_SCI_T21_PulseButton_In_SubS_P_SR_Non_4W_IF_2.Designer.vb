Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types

Public Class In_SCI_T21_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
        MyBase.UnBind()

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.F_SCI_Gen")
            MyBase.BindPort(DestCore, "outp", "T21in_Formal_Telegram_Error", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("385e4292-672a-4010-b0e7-928caba4afb3")

        Dim POB_outp = New OutputPort_outp("outp", Me, D)
        POB_outp.SetStudioId("aee95bb6-e2ba-464a-a125-3328a9ebad35")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_SCI_T21)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
