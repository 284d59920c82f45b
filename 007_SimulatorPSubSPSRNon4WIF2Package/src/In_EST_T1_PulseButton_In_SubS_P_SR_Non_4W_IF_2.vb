' Simulation core for pulse button T1. Its one output port carries PulsedOut values, and Bind
' connects it to input T1in_Power_On_Detected on each core named SubS_P_SR_Non_4W_IF_2.F_EST_Gen.
Imports SySimFWK

Public Class In_EST_T1_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

#Region " Binding "


    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Me.UnBind()

        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.F_EST_Gen")
            Me.BindPort(DestCore, "outp", "T1in_Power_On_Detected", ErrList)
        Next
    End Sub

#End Region

#Region " Ports "

    Public Class OutputPort_outp : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_EST_T1)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

#End Region

#Region " PulseButton Constructor "

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)

        SetStudioId("f87d9f27-4b50-408e-b12c-3c97a49bb5d2")


        ' The name "outp" must match the name Bind passes to BindPort and the name the control
        ' passes to GetOutPorts; renaming one means renaming all three.
        Dim out_outp_Port = New OutputPort_outp("outp", Me, D)
        out_outp_Port.SetStudioId("0c251d32-4041-4791-8aca-ae985ebe8f99")


    End Sub

#End Region

End Class
