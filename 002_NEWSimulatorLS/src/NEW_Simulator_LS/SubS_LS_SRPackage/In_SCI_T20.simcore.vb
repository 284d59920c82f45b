' Simulation core for In_SCI_T20: its constructor creates a single PulsedOut output port named
' "outp", and Bind connects that port to the "T20in_Protocol_Error" port of the F_SCI_Gen core.
Imports SySimFWK

Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class In_SCI_T20_PulseButton_In_SubS_LS_SR
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim e As OSimDeviceCore = Nothing
        MyBase.UnBind()
        ' With no core named "SubS_LS_SR.F_SCI_Gen" the loop never runs and nothing is bound; with
        ' several, each one gets bound.
        For Each e In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.F_SCI_Gen")
            MyBase.BindPort(e, "outp", "T20in_Protocol_Error", ErrList)
        Next
    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        MyBase.SetStudioId("2a58ca34-981a-41a3-b4bb-cd40ac9988de")
        Dim e As Object = New OutputPort_outp("outp", Me, D)
        e.SetStudioId("87530f2e-b4f7-4196-9f84-7f9a71c1c5ac")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_SCI_T20)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
