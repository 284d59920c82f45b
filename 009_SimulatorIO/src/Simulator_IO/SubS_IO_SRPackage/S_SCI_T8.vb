' Presents a pulse indicator to the simulator as a device with one input port whose values are
' PulsedIn. The first GetSimCore call creates the core, which registers inp, then shares the core
' with the base classes and caches the port. Assigning the WithEvents SimCore field is what
' connects the handlers at the end of the class. Start, each advance and end events are then
' passed to the inherited SMGInitialize, SMQueueStep and SMGTerminate. Bind clears bindings and
' makes none.
Imports EULYNX_Profile.Controls.PulseIndicator

Namespace Simulator_IO.SubS_IO_SRPackage
Public Class S_SCI_T8_PulseIndicator_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore
    Public Sub New(N As String, D As PulseIndicator)
        MyBase.New(D, N)
        SetStudioId("19b62a10-3fca-4536-ae74-840400906e04")
        ' D is typed PulseIndicator but the port's owner must be an S_SCI_T8, so the control
        ' passed in has to be one; the Object variable makes SetStudioId late-bound.
        Dim wp_inp As Object = New InputPort_inp("inp", Me, D)
        wp_inp.SetStudioId("f161691d-4b54-4298-933d-1729ea1014cd")
    End Sub
    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As S_SCI_T8)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim xSimObj As SySimFWK.OSimDeviceCore = Nothing
        ' No links are added after clearing, so this core binds nothing itself.
        MyBase.UnBind()
    End Sub
End Class

<System.ComponentModel.ToolboxItem(True)> Public Class S_SCI_T8
    Inherits PulseIndicator
    Implements SySimFWK.OISimDevice

    ' Simulator Studio Class Members
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    <System.ComponentModel.Category("SySim")> <System.ComponentModel.Description("Control Tooltip")> Public Property SySimTooltip As String = "S_SCI_T8:PulseIndicator"
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' Built only while the field is Nothing; this assignment also attaches the Handles
            ' methods below, so simulation events reach the control only after this call.
            SimCore = New S_SCI_T8_PulseIndicator_In_SubS_IO_SR("SubS_IO_SR.S_SCI_T8", Me)
            'Link the new Simcore with eventual base object, all the way down
            Dim t As System.Type = Me.GetType()
            ' Fills every inherited SimCore property with this same core, walking up until
            ' BaseType is Nothing.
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
        ' Queues one step for the time Tm the simulation has advanced to, passing Nothing as the
        ' second argument.
        SMQueueStep(Tm, Nothing)
    End Sub
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' Initialization always receives False here.
        SMGInitialize(False)
    End Sub
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub

End Class
End Namespace
