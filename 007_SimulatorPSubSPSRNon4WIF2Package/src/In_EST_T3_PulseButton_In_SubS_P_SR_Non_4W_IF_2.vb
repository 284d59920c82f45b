' Simulation core for pulse button T3. The constructor creates a PulsedOut output port named
' "outp", and Bind connects it to input T3in_Reset on each core named
' SubS_P_SR_Non_4W_IF_2.F_EST_Gen.
Imports SySimFWK

Public Class In_EST_T3_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

#Region " Binding "


    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Me.UnBind()

        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.F_EST_Gen")
            Me.BindPort(DestCore, "outp", "T3in_Reset", ErrList)
        Next
    End Sub

#End Region

#Region " Ports "

    Public Class OutputPort_outp : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_EST_T3)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

#End Region

#Region " PulseButton Constructor "

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)

        ' The studio ids are fixed strings set for the core and its port; they are passed through
        ' unchanged.
        SetStudioId("7afb4d12-f7a9-4d6b-8ef5-cfb28fe3cfe9")


        Dim out_outp_Port = New OutputPort_outp("outp", Me, D)
        out_outp_Port.SetStudioId("948c7b1a-671d-4313-95c2-92a1947066de")


    End Sub

#End Region

End Class
