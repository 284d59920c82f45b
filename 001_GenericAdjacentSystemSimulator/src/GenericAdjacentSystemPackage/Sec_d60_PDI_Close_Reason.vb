' Ties an output text box on the adjacent-system panel into the simulation framework. On first
' request it creates the control's device core, shares that core with any base class that exposes
' a SimCore property, and stores the core's input port "inp" in the control's inp member.
Namespace GenericAdjacentSystemPackage
<System.ComponentModel.ToolboxItem(True)> Public Class Sec_d60_PDI_Close_Reason
    Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim")> <System.ComponentModel.Description("Control Tooltip")> Public Property SySimTooltip As String = "Sec_d60_PDI_Close_Reason:OutputTextBox"

    Private LastScanTime As TimeSpan
    ''' <summary>
    ''' The core is built only on the first call, and later calls return the same instance. The
    ''' reflection pass and the port lookup therefore run once per control.
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If Me.SimCore Is Nothing Then
            Me.SimCore = New Sec_d60_PDI_Close_Reason_OutputTextBox_In_GenericAdjacentSystem("GenericAdjacentSystem.Sec_d60_PDI_Close_Reason", Me)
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
            Me.inp = Me.SimCore.GetInPorts("inp")
        End If
        Return Me.SimCore
    End Function
End Class
End Namespace
