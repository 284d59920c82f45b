Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types

Public Class In_SMI_T10_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
        MyBase.UnBind()

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Help1")
            MyBase.BindPort(DestCore, "outp", "HilfMDM_Triggered_Reset", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("7b7da676-355c-40b9-9ede-f48d2f46594e")

        Dim POB_outp = New OutputPort_outp("outp", Me, D)
        POB_outp.SetStudioId("7d0ea5ae-ea4a-4d6b-b24a-927660eedded")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_SMI_T10)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
