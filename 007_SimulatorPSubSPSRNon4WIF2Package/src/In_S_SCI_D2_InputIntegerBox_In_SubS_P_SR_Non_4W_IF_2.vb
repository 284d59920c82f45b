' Simulation core for the integer input box D2. It feeds a different target than the F_EST_Gen
' cores: Bind connects its Integer port "outp" to input D2in_Con_tmax_PDI_Connection on each core
' named SubS_P_SR_Non_4W_IF_2.S_SCI_Gen.
Imports SySimFWK

Public Class In_S_SCI_D2_InputIntegerBox_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

#Region " Binding "


    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Me.UnBind()

        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.S_SCI_Gen")
            ' Failures from BindPort are recorded in ErrList; if no core has that name, the loop
            ' does not run and no error comes from here.
            Me.BindPort(DestCore, "outp", "D2in_Con_tmax_PDI_Connection", ErrList)
        Next
    End Sub

#End Region

#Region " Ports "

    Public Class OutputPort_outp : Inherits OOutputPort(Of Integer)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_S_SCI_D2)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

#End Region

#Region " InputIntegerBox Constructor "

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)

        SetStudioId("5d271272-c2b1-4c99-85ae-1ab79a148c8c")


        Dim out_outp_Port = New OutputPort_outp("outp", Me, D)
        out_outp_Port.SetStudioId("72b27ec9-bf17-4f3f-9bc0-2a996c92e281")


    End Sub

#End Region

End Class
