Namespace Simulator_TDS.SubS_TDSPackage
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class D29
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements SySimFWK.OISimDevice
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore


    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "D29:InputIntegerBox"


    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If (SimCore Is Nothing) Then
            SimCore = New D29_InputIntegerBox_In_SubS_TDS("SubS_TDS.D29", Me)
            Dim t As Type = Me.GetType.BaseType
            While (t IsNot Nothing)
                Dim Pi As Reflection.PropertyInfo =
                    t.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic _
                                              Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.IgnoreCase)
                If (Pi IsNot Nothing) Then Pi.SetValue(Me, SimCore, Nothing)
                t = t.BaseType
            End While
            outp = SimCore.GetOutPorts("outp")

        End If
        Return SimCore
    End Function
End Class
End Namespace
