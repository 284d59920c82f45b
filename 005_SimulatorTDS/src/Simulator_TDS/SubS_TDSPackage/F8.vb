' Attaches the F8 state-machine device to the simulation framework. GetSimCore lazily creates its
' named core, hands it to any base type that exposes a SimCore property, and caches the p90out and
' T33in_FC_U ports. Framework events raised by that core then drive the state machine through
' initialization, stepping and termination.
Namespace Simulator_TDS.SubS_TDSPackage
<System.ComponentModel.ToolboxItemAttribute(true)> _
Partial Public Class F8
    Inherits Simulation_Package.F_Handle_Internal_FC_U_Command
    Implements SySimFWK.OISimDevice


#Region "Sy Sim Device Core Support"
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    Private _SySimTooltip As String = "F8:F_Handle_Internal_FC_U_Command"
    Private LastScanTime As System.TimeSpan

    <System.ComponentModel.CategoryAttribute("SySim"),
    System.ComponentModel.DescriptionAttribute("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' The core is built only once and later calls return the cached instance. The Handles
        ' methods below start firing only after this assignment attaches them through WithEvents.
        If SimCore Is Nothing Then
            SimCore = New F8_F_Handle_Internal_FC_U_Command_In_SubS_TDS("SubS_TDS.F8", Me)
            Dim Tp As Type = Me.GetType
            Dim base As Type = Tp.BaseType
            ' Walks up from the direct base type so that inherited code reading its own SimCore
            ' property gets this same core.
            While base IsNot Nothing
                Dim pcore As System.Reflection.PropertyInfo = base.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)
                If pcore IsNot Nothing Then
                    pcore.SetValue(Me, SimCore, Nothing)
                End If
                base = base.BaseType
            End While
            p90out = SimCore.GetOutPorts("p90out")
            T33in_FC_U = SimCore.GetInPorts("T33in_FC_U")
        End If
        Return SimCore
    End Function
    Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
        Dim DT As New SMSupport.Duration
        SMQueueStep(Tm, DT)
    End Sub
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
#End Region

End Class

End Namespace
