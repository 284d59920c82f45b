' Text-box control that the simulator drives through a device core built on the first GetSimCore
' call and then pushed into its base types; the core's String port named inp is stored on the
' control.
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class d84
	Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
	Implements OISimDevice
	''' <summary>
	''' Nothing until GetSimCore first runs. After that it holds the one core that every later call
	''' returns.
	''' </summary>
	Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip() As String = "d84:OutputTextBox"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New d84_OutputTextBox_In_SubS_TDS("SubS_TDS.d84", Me)

            Dim t As Type = Me.GetType().BaseType

            ' GetProperty matches inherited, non-public and differently cased properties, so the
            ' same property may be found and set at several levels, each time to this core.
            Do Until t Is Nothing
                Dim pi As System.Reflection.PropertyInfo = t.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                If pi IsNot Nothing Then pi.SetValue(Me, SimCore, Nothing)
                t = t.BaseType
            Loop

            'Bindings update
            inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore
    End Function
End Class
End Namespace
