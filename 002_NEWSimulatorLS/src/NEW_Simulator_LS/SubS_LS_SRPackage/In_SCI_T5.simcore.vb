' Simulation core for In_SCI_T5: its constructor creates a single PulsedOut output port named
' "outp", and Bind connects that one port to the "T5in_SCP_Connection_Established" port of both
' the F_SCI_Gen and S_SCI_Gen cores.
Imports SySimFWK

Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class In_SCI_T5_PulseButton_In_SubS_LS_SR
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim e As OSimDeviceCore = Nothing
        MyBase.UnBind()
        ' Each loop binds every core found under its name, or nothing if none exists, so either
        ' target can end up bound without the other.
        For Each e In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.F_SCI_Gen")
            MyBase.BindPort(e, "outp", "T5in_SCP_Connection_Established", ErrList)
        Next
        For Each e In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.S_SCI_Gen")
            MyBase.BindPort(e, "outp", "T5in_SCP_Connection_Established", ErrList)
        Next
    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        MyBase.SetStudioId("44d97799-e94b-4f09-b1ab-ab2eab2ed657")
        Dim e As Object = New OutputPort_outp("outp", Me, D)
        e.SetStudioId("6422c493-d835-4856-8dc3-7f0edd71bc93")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_SCI_T5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
