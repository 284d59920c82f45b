' Attaches this indicator control to the simulation framework. GetSimCore builds one
' Gen_T12_PulseIndicator_In_SubS_TDS core on first use, shares it with the base types by
' reflection and caches its inp port. SimCore is declared WithEvents, so the three handlers below
' only receive the core's events after GetSimCore has assigned it. From then on they run the
' state-machine routines at simulation start, at each time advance and at the end.
Imports SMSupport
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
<Global.System.ComponentModel.ToolboxItem(True)> Partial Public Class Gen_T12
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If (SimCore Is Nothing) Then
            SimCore = New Gen_T12_PulseIndicator_In_SubS_TDS("SubS_TDS.Gen_T12", Me)
            Dim tp As Type = Me.GetType()
            Dim bt As Type
            bt = tp.BaseType
            Do While (bt IsNot Nothing)
                Dim pinf = bt.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If pinf IsNot Nothing Then
                    pinf.SetValue(Me, SimCore, Nothing)
                End If
                bt = bt.BaseType
            Loop
            ' "inp" is the name the core's constructor gives its input port, so the two strings
            ' have to stay identical.
            Me.inp = SimCore.GetInPorts("inp")
        End If

        Return SimCore

    End Function

    <System.ComponentModel.Category("SySim"),
        System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "Gen_T12:PulseIndicator"

#Region "SimCore Functions"
    ''' <summary>
    ''' Each advance request queues one state-machine step up to time Tm, together with a newly
    ''' created default Duration.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim dur As New Duration()
        SMQueueStep(Tm, dur)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' Initialization is requested with False on every simulation start, so each run begins
        ' from a freshly initialized state machine.
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
#End Region

End Class
End Namespace
