' Creates the simulation core for In_SCI_T20 on first request and returns the same core
' afterwards. GetSimCore registers it as "SubS_LS_SR.In_SCI_T20", shares it with base types
' through reflection and caches its "outp" ports.
Imports SySimFWK
Imports EULYNX_Profile

Namespace NEW_Simulator_LS.SubS_LS_SRPackage
''' <summary>
''' In_SCI_T20 (Type: PulseButton) is part of SubS_LS_SR
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Partial Public Class In_SCI_T20
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Public Sub New()
        MyBase.New()
    End Sub
    <System.ComponentModel.Category("SySim")> _
    <System.ComponentModel.Description("Control Tooltip")> _
    Public Property SySimTooltip As String = "In_SCI_T20:PulseButton"
    Private LastScanTime As TimeSpan


    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_SCI_T20_PulseButton_In_SubS_LS_SR("SubS_LS_SR.In_SCI_T20", Me)

            ' Climbs from the base type to the root, so each inherited SimCore property, matched
            ' case-insensitively at any visibility, receives this core.
            Dim T As Type = Me.GetType().BaseType
            While T IsNot Nothing
                Dim P As System.Reflection.PropertyInfo = T.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                If P IsNot Nothing Then P.SetValue(Me, SimCore, Nothing)
                T = T.BaseType
            End While

            ' Follows core creation because the core's constructor is what creates "outp".
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

End Class
End Namespace
