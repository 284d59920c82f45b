' Makes a pulse indicator a simulator device. GetSimCore builds its core once, shares it with the
' base classes and caches the inp port. Because SimCore is declared WithEvents, the handlers below
' are attached only when GetSimCore assigns it. From then on, simulation start, each time advance
' and simulation end go to the inherited SMGInitialize, SMQueueStep and SMGTerminate.
Imports EULYNX_Profile.Controls.PulseIndicator

Namespace Simulator_IO.SubS_IO_SRPackage
<System.ComponentModel.ToolboxItem(True)> Public Class S_SCI_T7
    Inherits PulseIndicator
    Implements SySimFWK.OISimDevice

    ' Simulator Studio Class Members
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    <System.ComponentModel.Category("SySim")> <System.ComponentModel.Description("Control Tooltip")> Public Property SySimTooltip As String = "S_SCI_T7:PulseIndicator"
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New S_SCI_T7_PulseIndicator_In_SubS_IO_SR("SubS_IO_SR.S_SCI_T7", Me)
            'Link the new Simcore with eventual base object, all the way down
            Dim t As System.Type = Me.GetType()
            ' Assigns this core to any SimCore property on the base types, ignoring case and
            ' visibility, up to the root type.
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
        ' Each advance queues one step stamped with the new simulation time Tm, with Nothing as
        ' the second argument.
        SMQueueStep(Tm, Nothing)
    End Sub
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' Every start passes False.
        SMGInitialize(False)
    End Sub
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub

End Class
End Namespace
