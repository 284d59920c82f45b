' Connects the primary status-report pulse button to the simulation framework as a pulse source.
' On first call, GetSimCore creates the device core, writes it into any SimCore property of the
' base classes, and stores the core's "outp" output port in the button's outp member. Bind later
' connects that port to the Help1 core.
Namespace GenericAdjacentSystemPackage
<System.ComponentModel.ToolboxItem(True)> Public Class T2in_Prim_Status_Report_Completed
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim")> <System.ComponentModel.Description("Control Tooltip")> Public Property SySimTooltip As String = "T2in_Prim_Status_Report_Completed:PulseButton"

    Private LastScanTime As TimeSpan
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' Guard makes the method idempotent: the same core is returned on every later call.
        If Me.SimCore Is Nothing Then
            Me.SimCore = New T2in_Prim_Status_Report_Completed_PulseButton_In_GenericAdjacentSystem("GenericAdjacentSystem.T2in_Prim_Status_Report_Completed", Me)
            Dim ClassType As Type = Me.GetType
            Dim BaseType As Type = ClassType.BaseType
            While BaseType IsNot Nothing
                Dim Prop As Reflection.PropertyInfo = BaseType.GetProperty("SimCore",
                System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
                If Prop IsNot Nothing Then
                    Prop.SetValue(Me, Me.SimCore)
                End If
                BaseType = BaseType.BaseType
            End While
            ' Port lookup has to follow core creation, because the core's constructor is what
            ' creates "outp".
            Me.outp = Me.SimCore.GetOutPorts("outp")
        End If
        Return Me.SimCore
    End Function

End Class
End Namespace
