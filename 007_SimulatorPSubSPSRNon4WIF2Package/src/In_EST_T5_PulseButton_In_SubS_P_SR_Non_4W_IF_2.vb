' Simulation core for pulse button T5. The constructor registers a PulsedOut output port named
' "outp", and Bind wires it to input T5in_SIL_Not_Fulfilled on each core named
' SubS_P_SR_Non_4W_IF_2.F_EST_Gen.
Imports SySimFWK

Public Class In_EST_T5_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

#Region " Binding "


    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Me.UnBind()

        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.F_EST_Gen")
            Me.BindPort(DestCore, "outp", "T5in_SIL_Not_Fulfilled", ErrList)
        Next
    End Sub

#End Region

#Region " Ports "

    Public Class OutputPort_outp : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_EST_T5)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

#End Region

#Region " PulseButton Constructor "

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)

        SetStudioId("43c730f5-87d2-4e2f-b993-7e1f883d9e28")


        ' The port name "outp" must stay equal to the name used in Bind and in the control's
        ' GetOutPorts call; otherwise those two lookups do not refer to this port.
        Dim out_outp_Port = New OutputPort_outp("outp", Me, D)
        out_outp_Port.SetStudioId("1dcdb376-1b8c-4bcd-a890-7c1ecd3b5a1d")


    End Sub

#End Region

End Class
