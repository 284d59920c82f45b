' Simulation core for In_SMI_T8: its constructor creates a single PulsedOut output port named
' "outp", and Bind connects that port to the "HilfMDM_Maintenance_Commanded" port of the Help1
' core.
Imports SySimFWK

Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class In_SMI_T8_PulseButton_In_SubS_LS_SR
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim e As OSimDeviceCore = Nothing
        MyBase.UnBind()
        ' With no core named "SubS_LS_SR.Help1" the loop never runs and nothing is bound; with
        ' several, each one gets bound.
        For Each e In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Help1")
            MyBase.BindPort(e, "outp", "HilfMDM_Maintenance_Commanded", ErrList)
        Next
    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        MyBase.SetStudioId("dd405ed0-22ce-426e-a995-ec0b8d732053")
        Dim e As Object = New OutputPort_outp("outp", Me, D)
        e.SetStudioId("2919db09-325f-4bae-b2e0-0288cfdaaeb8")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_SMI_T8)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
