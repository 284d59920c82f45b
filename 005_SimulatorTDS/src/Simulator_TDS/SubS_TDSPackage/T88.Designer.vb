Option Explicit On
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage

    <System.ComponentModel.ToolboxItem(True)>
    Partial Public Class T88
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements OISimDevice

        Protected WithEvents SimCore As OSimDeviceCore
        <System.ComponentModel.Category("SySim")>
        <System.ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "T88:PulseButton"

        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            Dim W As System.Reflection.PropertyInfo
            If SimCore Is Nothing Then
                SimCore = New T88_PulseButton_In_SubS_TDS("SubS_TDS.T88", Me)
                Dim MyType As System.Type = Me.GetType()
                Dim Prnt As System.Type = MyType.BaseType
                While Prnt IsNot Nothing
                    W = Prnt.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If W IsNot Nothing Then W.SetValue(Me, SimCore, Nothing)
                    Prnt = Prnt.BaseType
                End While
                outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut))
            End If
            Return SimCore
        End Function

        Private LastScanTime As TimeSpan

    End Class
End Namespace
