Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types

Public Class In_SMI_T7_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
        MyBase.UnBind()

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Help1")
            MyBase.BindPort(DestCore, "outp", "HilfFinished_Data_Update", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("5f56e918-59fd-4b79-b4fc-072c06699deb")

        Dim POB_outp = New OutputPort_outp("outp", Me, D)
        POB_outp.SetStudioId("34072d45-e081-447d-b554-5b71a94c72db")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_SMI_T7)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
