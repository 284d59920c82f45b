' Connects the Out_S_SCI_LC_T10 device to a simulation core. GetSimCore creates the core on first
' use and shares it. The core's start, advance and end events then reach SMGInitialize,
' SMQueueStep and SMGTerminate through WithEvents handlers, which attach only once SimCore is
' assigned.
Imports Simulator_LC
Imports SMSupport
Imports SySimFWK

Namespace Simulator_LC.SubS_LC_SRPackage
<System.ComponentModel.ToolboxItem(True)> _
Public Class Out_S_SCI_LC_T10
    Implements OISimDevice

    <System.Diagnostics.DebuggerBrowsableAttribute(System.Diagnostics.DebuggerBrowsableState.Never)> _
    Protected WithEvents SimCore As OSimDeviceCore

    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")> _
    Public Property SySimTooltip As String = "Out_S_SCI_LC_T10:PulseIndicator"

    Private LastScanTime As TimeSpan

    ' ******** SimCore Management ********

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' Only the first call builds and wires the core. Every later call skips this block and
        ' returns the same instance.
        If SimCore Is Nothing Then
            SimCore = New Out_S_SCI_LC_T10_PulseIndicator_In_SubS_LC_SR("SubS_LC_SR.Out_S_SCI_LC_T10", Me)
            '---- Gestione delle proprietà 'Core' ed 'inp'
            Dim t As System.Type = Me.GetType()
            Dim bt As System.Type = t.BaseType
            ' Begins at the base type, not the runtime type, and sets each ancestor's SimCore
            ' property (any case, public or not) where one is found, so base classes see this same
            ' core.
            While bt IsNot Nothing
                Dim p As System.Reflection.PropertyInfo = bt.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)
                If Not p Is Nothing Then
                    p.SetValue(Me, SimCore, Nothing)
                End If
                bt = bt.BaseType
            End While
            inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore
    End Function

    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
            Me.SMQueueStep(Tm, Nothing)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            Me.SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            Me.SMGTerminate()
    End Sub


End Class
End Namespace
