' Simulation core for In_SMI_T9: its constructor creates a single PulsedOut output port named
' "outp", and Bind connects that port to the "HilfMDM_Reboot_Required" port of the Help1 core.
Imports SySimFWK

Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Public Class In_SMI_T9_PulseButton_In_SubS_LS_SR
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim e As OSimDeviceCore = Nothing
        MyBase.UnBind()
        ' With no core named "SubS_LS_SR.Help1" the loop never runs and nothing is bound; with
        ' several, each one gets bound.
        For Each e In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LS_SR.Help1")
            MyBase.BindPort(e, "outp", "HilfMDM_Reboot_Required", ErrList)
        Next
    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        MyBase.SetStudioId("52e4931a-bc88-4005-8293-31f91fb9ca38")
        Dim e As Object = New OutputPort_outp("outp", Me, D)
        e.SetStudioId("de970f49-df87-4fcf-9948-5a0aa10af9eb")
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As In_SMI_T9)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
