Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types

Public Class In_SCI_T5_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
        MyBase.UnBind()

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.F_SCI_Gen")
            MyBase.BindPort(DestCore, "outp", "T5in_SCP_Connection_Established", ErrList)
        Next
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.S_SCI_Gen")
            MyBase.BindPort(DestCore, "outp", "T5in_SCP_Connection_Established", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("ba4d422a-df5c-49d1-be70-4ee25b025e60")

        Dim POB_outp = New OutputPort_outp("outp", Me, D)
        POB_outp.SetStudioId("5b8c85d8-782f-4615-b68a-5da3dc7e6827")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_SCI_T5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
