Imports SyBDL.Core.SimDevice
Imports SySimFWK
Imports EULYNX_Profile
Imports EULYNX_Profile.Controls.PulseButton

Namespace Simulator_TDS.SubS_TDSPackage
    <System.ComponentModel.ToolboxItem(True)>
    Partial Public Class Gen_Reboot_Required
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements SySimFWK.OISimDevice



        Private LastScanTime As TimeSpan

        Protected WithEvents SimCore As OSimDeviceCore

        <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")> Public Property SySimTooltip As String =
            "Gen_Reboot_Required:PulseButton"

        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Gen_Reboot_Required_PulseButton_In_SubS_TDS("SubS_TDS.Gen_Reboot_Required", Me)
                Dim TX As Type = Me.GetType()
                Dim TB As Type = TX.BaseType
                While TB IsNot Nothing
                    Dim PI = TB.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or
                                            Reflection.BindingFlags.Public Or
                                            Reflection.BindingFlags.Instance Or
                                            Reflection.BindingFlags.IgnoreCase)
                    If PI IsNot Nothing Then PI.SetValue(Me, SimCore, Nothing)
                    TB = TB.BaseType
                End While
                outp = SimCore.GetOutPorts("outp")
            End If
            Return SimCore
        End Function


#If SYSIM_GUI Then
#End If

    End Class
End Namespace
