Imports SyBDL.Core.SimDevice
Imports SySimFWK
Imports EULYNX_Profile

Namespace Simulator_TDS.SubS_TDSPackage
    Partial Public Class Gen_D15
        Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
        Implements SySimFWK.OISimDevice



        Private LastScanTime As TimeSpan

        Protected Overridable Property SimCore As OSimDeviceCore

        <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")> Public Property SySimTooltip As String =
            "Gen_D15:OutputTextBox"

        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New Gen_D15_OutputTextBox_In_SubS_TDS("SubS_TDS.Gen_D15", Me)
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
                inp = SimCore.GetInPorts("inp")
            End If
            Return SimCore
        End Function


#If SYSIM_GUI Then
#End If

    End Class
End Namespace
