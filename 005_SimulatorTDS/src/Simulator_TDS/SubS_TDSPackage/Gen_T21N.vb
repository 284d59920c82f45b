' Connects this button control to the simulation framework. GetSimCore builds one
' Gen_T21N_PulseButton_In_SubS_TDS core on first use, registered as "SubS_TDS.Gen_T21N". The core
' is shared with base types by reflection, and its outp port is cached. That core's Bind ties outp
' to cores named "SubS_TDS.F1gen".
Namespace Simulator_TDS.SubS_TDSPackage
<Global.System.ComponentModel.ToolboxItem(True)> Partial Public Class Gen_T21N
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Only the first call builds the core. Later calls return the cached instance unchanged.
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If (SimCore Is Nothing) Then
            SimCore = New Gen_T21N_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T21N", Me)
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
            ' "outp" has to match the port name Gen_T21N_PulseButton_In_SubS_TDS registers in its
            ' constructor.
            Me.outp = SimCore.GetOutPorts("outp")
        End If

        Return SimCore

    End Function

    <System.ComponentModel.Category("SySim"),
        System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "Gen_T21N:PulseButton"


End Class
End Namespace
