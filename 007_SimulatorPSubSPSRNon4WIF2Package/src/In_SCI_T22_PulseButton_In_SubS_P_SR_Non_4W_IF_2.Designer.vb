Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types

Public Class In_SCI_T22_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
        MyBase.UnBind()

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.F_SCI_Gen")
            MyBase.BindPort(DestCore, "outp", "T22in_Content_Telegram_Error", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("66d65fd1-e86f-4f53-b993-5a31d447fc6f")

        Dim POB_outp = New OutputPort_outp("outp", Me, D)
        POB_outp.SetStudioId("bdc876c0-07c0-4de7-8f11-3175898c1d4c")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_SCI_T22)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
