' Connects a PulseIndicator control to the SySim framework and drives its inherited state machine
' from core events. GetSimCore has to run first, because assigning the WithEvents SimCore field is
' what attaches the three handlers. After that, simulation start initializes the machine, each
' time advance queues a step, and simulation end terminates it.
Imports System.ComponentModel
Imports System.Reflection
Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseIndicator

Namespace Simulator_IO.SubS_IO_SRPackage
<ToolboxItem(True)>
Public Class Out_BL1_T100
    Inherits PulseIndicator
    Implements OISimDevice

    'SySim code
    Protected WithEvents SimCore As OSimDeviceCore
    <Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip As String = "Out_BL1_T100:PulseIndicator"

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Acces method to Core retrieving it via port ID
    ''' </summary>
    ''' <returns></returns>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' The core is created once and then reused, so handlers are attached a single time and the
        ' port is bound a single time.
        If (SimCore Is Nothing) Then
            SimCore = New Out_BL1_T100_PulseIndicator_In_SubS_IO_SR("SubS_IO_SR.Out_BL1_T100", Me)

            'inherited control
            Dim MyType As Type = Me.GetType()
            Dim BaseT As Type = MyType.BaseType
            While BaseT IsNot Nothing
                ' Walks every ancestor type and sets any SimCore property it finds (any case, any
                ' visibility) to this same core.
                Dim SimCoreProp As PropertyInfo = BaseT.GetProperty("SimCore", BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                If SimCoreProp IsNot Nothing Then SimCoreProp.SetValue(Me, SimCore, Nothing)
                BaseT = BaseT.BaseType
            End While

            inp = SimCore.GetInPorts("inp")     'connect an InputPort to the object property

        End If
        Return SimCore
    End Function

    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        ' The framework time, given as a TimeSpan, is converted to SMSupport.Time, and the step is
        ' queued with a default-constructed Duration.
        Dim Dur As New SMSupport.Duration()
        SMQueueStep(CType(Tm, SMSupport.Time), Dur)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class

End Namespace
