' Wraps a pulse indicator as a simulator device with one PulsedIn input port, inp. GetSimCore
' creates the core on first use, which registers the port. It then hands the core to each base
' class exposing SimCore and keeps the port in inp. Since SimCore is WithEvents, the start,
' advance and end handlers are attached only by that assignment, and they forward to
' SMGInitialize, SMQueueStep and SMGTerminate. Bind only clears existing bindings.
Imports EULYNX_Profile.Controls.PulseIndicator

Namespace Simulator_IO.SubS_IO_SRPackage
Public Class SCI_T13X_PulseIndicator_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore
    Public Sub New(N As String, D As PulseIndicator)
        MyBase.New(D, N)
        SetStudioId("ed67bde4-e0e7-486f-9a67-8bb0a7f3ca45")
        ' The port's owner parameter is an SCI_T13X while D is a PulseIndicator, so the device
        ' must be that control at run time.
        Dim wp_inp As Object = New InputPort_inp("inp", Me, D)
        wp_inp.SetStudioId("f126a5b9-e5ec-4b47-bef8-4e44a0c9e89c")
    End Sub
    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As SCI_T13X)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim xSimObj As SySimFWK.OSimDeviceCore = Nothing
        ' Bind stops after UnBind, so the core ends up with no links it created.
        MyBase.UnBind()
    End Sub
End Class

<System.ComponentModel.ToolboxItem(True)> Public Class SCI_T13X
    Inherits PulseIndicator
    Implements SySimFWK.OISimDevice

    ' Simulator Studio Class Members
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    <System.ComponentModel.Category("SySim")> <System.ComponentModel.Description("Control Tooltip")> Public Property SySimTooltip As String = "SCI_T13X:PulseIndicator"
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' Subsequent calls skip creation and return the stored core, keeping one core and one port
        ' per control.
        If SimCore Is Nothing Then
            SimCore = New SCI_T13X_PulseIndicator_In_SubS_IO_SR("SubS_IO_SR.SCI_T13X", Me)
            'Link the new Simcore with eventual base object, all the way down
            Dim t As System.Type = Me.GetType()
            ' Sets the core on each base type's SimCore property, matched without regard to case
            ' or access, so base logic shares it.
            Do Until t.BaseType Is Nothing
                Dim P As System.Reflection.PropertyInfo = t.BaseType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public)
                If P IsNot Nothing Then P.SetValue(Me, SimCore)
                t = t.BaseType
            Loop
            'Setup In/Out Ports and Signals references
            inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore
    End Function

    ' Base Object required members
    Private LastScanTime As TimeSpan
    Public Sub OnAdvanceTo(Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
        ' Each simulator advance queues a step at time Tm with Nothing as the second argument.
        SMQueueStep(Tm, Nothing)
    End Sub
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' Every simulation start calls SMGInitialize with False.
        SMGInitialize(False)
    End Sub
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub

End Class
End Namespace
