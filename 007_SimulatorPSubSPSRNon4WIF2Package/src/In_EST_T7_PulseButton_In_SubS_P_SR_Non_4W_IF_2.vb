' Simulation core for pulse button T7. It owns one PulsedOut output port, and Bind connects it to
' input T7in_Invalid_Or_Missing_Basic_Data on each core named SubS_P_SR_Non_4W_IF_2.F_EST_Gen,
' after first calling UnBind.
Imports SySimFWK

Public Class In_EST_T7_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

#Region " Binding "


    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Me.UnBind()

        ' With several cores of that name, each one is bound in turn; with none, nothing is
        ' connected and no error is added here.
        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.F_EST_Gen")
            Me.BindPort(DestCore, "outp", "T7in_Invalid_Or_Missing_Basic_Data", ErrList)
        Next
    End Sub

#End Region

#Region " Ports "

    Public Class OutputPort_outp : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_EST_T7)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

#End Region

#Region " PulseButton Constructor "

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)

        SetStudioId("731f1674-328b-44da-b991-f3ffde7f829e")


        Dim out_outp_Port = New OutputPort_outp("outp", Me, D)
        out_outp_Port.SetStudioId("69976325-e447-4028-a622-60199c09ca89")


    End Sub

#End Region

End Class
