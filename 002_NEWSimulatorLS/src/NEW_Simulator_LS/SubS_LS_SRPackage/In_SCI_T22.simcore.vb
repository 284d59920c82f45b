' Simulation core for In_SCI_T22: its constructor creates a single PulsedOut output port named
' "outp", and Bind connects that port to the "T22in_Content_Telegram_Error" port of the F_SCI_Gen
' core.
Imports SySimFWK

Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class In_SCI_T22_PulseButton_In_SubS_LS_SR
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim e As OSimDeviceCore = Nothing
        MyBase.UnBind()
        ' With no core named "SubS_LS_SR.F_SCI_Gen" the loop never runs and nothing is bound; with
        ' several, each one gets bound.
        For Each e In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.F_SCI_Gen")
            MyBase.BindPort(e, "outp", "T22in_Content_Telegram_Error", ErrList)
        Next
    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        MyBase.SetStudioId("cc788403-9605-4435-ab5e-2bb9ddde2d4f")
        Dim e As Object = New OutputPort_outp("outp", Me, D)
        e.SetStudioId("65158fd8-0e5f-4337-af15-8f1ca4f3a5ca")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_SCI_T22)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
