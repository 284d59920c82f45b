Imports EULYNX_Profile.Controls
Imports SySimFWK
Imports SMSupport

Namespace GenericAdjacentSystemPackage
''' <summary>
''' Toolbox-visible indicator driven by pulses arriving on its core's "inp" port.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class SCI_Prim_T27X
    Inherits PulseIndicator.PulseIndicator
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "SCI_Prim_T27X:PulseIndicator"
    Private LastScanTime As TimeSpan
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' Built once, on the first call; later calls return the same core.
        If SimCore Is Nothing Then
            SimCore = New SCI_Prim_T27X_PulseIndicator_In_GenericAdjacentSystem("GenericAdjacentSystem.SCI_Prim_T27X", Me)
            Dim ThisType As Type = Me.GetType
            Dim CurrentType = ThisType.BaseType
            While (CurrentType IsNot Nothing)
                ' Each base class with a SimCore property, of any visibility or letter case, gets
                ' this same core.
                Dim SimCoreProperty As Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If (SimCoreProperty IsNot Nothing) Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            End While
            inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore
    End Function

    ''' <summary>
    ''' These handlers attach only when SimCore is assigned, so no steps run before GetSimCore.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
    Dim dp As New Duration
        ' Each advance queues one step with a fresh Duration.
        SMQueueStep(Tm, dp)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    ''' <summary>
    ''' Ends the state machines that OnSimulationStart initialized.
    ''' </summary>
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub

End Class
End Namespace
