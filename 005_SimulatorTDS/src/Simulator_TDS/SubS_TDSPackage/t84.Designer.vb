Option Explicit On
Imports SySimFWK
Namespace Simulator_TDS.SubS_TDSPackage

    <System.ComponentModel.ToolboxItem(True)>
    Partial Public Class t84
        Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore
        <System.ComponentModel.Category("SySim")>
        <System.ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "t84:PulseIndicator"

        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            Dim W As System.Reflection.PropertyInfo
            If SimCore Is Nothing Then
                SimCore = New t84_PulseIndicator_In_SubS_TDS("SubS_TDS.t84", Me)
                Dim MyType As System.Type = Me.GetType()
                Dim Prnt As System.Type = MyType.BaseType
                While Prnt IsNot Nothing
                    W = Prnt.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If W IsNot Nothing Then W.SetValue(Me, SimCore, Nothing)
                    Prnt = Prnt.BaseType
                End While
                inp = CType(SimCore.GetInPorts("inp"), OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))
            End If
            Return SimCore
        End Function

        Private LastScanTime As TimeSpan
        Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
            Dim Delta As New SMSupport.Duration
            SMQueueStep(CType(Tm, SMSupport.Time), Delta)
        End Sub
        Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            SMGInitialize(False)
        End Sub
        Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            SMGTerminate()
        End Sub
    End Class
End Namespace
