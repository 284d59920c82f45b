' Links a pulse indicator for the connection-closed signal to the simulation. GetSimCore lazily
' builds the device core, assigns it to every SimCore property found while walking up the base
' types, and reads back the input port "inp". Since SimCore is WithEvents, assigning it wires the
' handlers that queue a state-machine step on each clock advance, initialize on simulation start
' and terminate on simulation end.
Namespace GenericAdjacentSystemPackage
<System.ComponentModel.ToolboxItem(True)> Public Class T17out_PDI_Connection_Closed
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim")> <System.ComponentModel.Description("Control Tooltip")> Public Property SySimTooltip As String = "T17out_PDI_Connection_Closed:PulseIndicator"

    Private LastScanTime As TimeSpan
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' Nothing here runs after the first call, so the core, its port and the event wiring are
        ' created exactly once.
        If Me.SimCore Is Nothing Then
            Me.SimCore = New T17out_PDI_Connection_Closed_PulseIndicator_In_GenericAdjacentSystem("GenericAdjacentSystem.T17out_PDI_Connection_Closed", Me)
            Dim ClassType As Type = Me.GetType
            Dim BaseType As Type = ClassType.BaseType
            ' The walk starts at the immediate base type and stops after Object, whose BaseType is
            ' Nothing.
            While BaseType IsNot Nothing
                Dim Prop As Reflection.PropertyInfo = BaseType.GetProperty("SimCore",
                System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
                If Prop IsNot Nothing Then
                    Prop.SetValue(Me, Me.SimCore)
                End If
                BaseType = BaseType.BaseType
            End While
            Me.inp = Me.SimCore.GetInPorts("inp")
        End If
        Return Me.SimCore
    End Function

    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim LRT As New SMSupport.Duration '* This variable is implicitly created to do the subroutine call. The variable is not needed in code, but must be passed.  '*
        ' Tm is the simulation time the framework is advancing to, passed on unchanged.
        SMQueueStep(Tm, LRT)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class
End Namespace
