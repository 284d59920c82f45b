Imports SySimFWK

Public Class Out_Bl7_d31_PulseIndicator_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        UnBind()

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        Me.SetStudioId("6d426ce7-8f19-484e-b463-57afe3b2385c")
        Dim InPort As Object = New InputPort_inp("inp", Me, D)
        InPort.SetStudioId("17f00bf3-059a-47dc-a86e-b30cd158a136")
    End Sub

    Public Class InputPort_inp
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Out_Bl7_d31)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
