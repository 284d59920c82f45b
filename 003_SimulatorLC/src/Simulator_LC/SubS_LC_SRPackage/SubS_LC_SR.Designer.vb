Namespace Simulator_LC.SubS_LC_SRPackage
Partial Public Class In_F_LC_D31
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements SySimFWK.OISimDevice

    Private LastScanTime As TimeSpan

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_F_LC_D31:BoolSlider"

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_F_LC_D31_BoolSlider_In_SubS_LC_SR("SubS_LC_SR.In_F_LC_D31", Me)
            Dim TT = Me.GetType()
            TT = TT.BaseType
            Do While (Not TT Is Nothing)
                Dim Prop = TT.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If (Not Prop Is Nothing) Then
                    Prop.SetValue(Me, SimCore, Nothing)
                End If
                TT = TT.BaseType
            Loop
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

End Class

Partial Public Class In_F_LC_D32
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements SySimFWK.OISimDevice

    Private LastScanTime As TimeSpan

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_F_LC_D32:BoolSlider"

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_F_LC_D32_BoolSlider_In_SubS_LC_SR("SubS_LC_SR.In_F_LC_D32", Me)
            Dim TT = Me.GetType()
            TT = TT.BaseType
            Do While (Not TT Is Nothing)
                Dim Prop = TT.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If (Not Prop Is Nothing) Then
                    Prop.SetValue(Me, SimCore, Nothing)
                End If
                TT = TT.BaseType
            Loop
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

End Class

Partial Public Class In_F_LC_D33
    Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox
    Implements SySimFWK.OISimDevice

    Private LastScanTime As TimeSpan

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_F_LC_D33:InputComboBox"

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_F_LC_D33_InputComboBox_In_SubS_LC_SR("SubS_LC_SR.In_F_LC_D33", Me)
            Dim TT = Me.GetType()
            TT = TT.BaseType
            Do While (Not TT Is Nothing)
                Dim Prop = TT.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If (Not Prop Is Nothing) Then
                    Prop.SetValue(Me, SimCore, Nothing)
                End If
                TT = TT.BaseType
            Loop
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

End Class

Partial Public Class In_F_LC_D61
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements SySimFWK.OISimDevice

    Private LastScanTime As TimeSpan

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_F_LC_D61:InputIntegerBox"

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_F_LC_D61_InputIntegerBox_In_SubS_LC_SR("SubS_LC_SR.In_F_LC_D61", Me)
            Dim TT = Me.GetType()
            TT = TT.BaseType
            Do While (Not TT Is Nothing)
                Dim Prop = TT.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If (Not Prop Is Nothing) Then
                    Prop.SetValue(Me, SimCore, Nothing)
                End If
                TT = TT.BaseType
            Loop
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

End Class

Partial Public Class In_F_LC_D62
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements SySimFWK.OISimDevice

    Private LastScanTime As TimeSpan

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_F_LC_D62:InputIntegerBox"

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_F_LC_D62_InputIntegerBox_In_SubS_LC_SR("SubS_LC_SR.In_F_LC_D62", Me)
            Dim TT = Me.GetType()
            TT = TT.BaseType
            Do While (Not TT Is Nothing)
                Dim Prop = TT.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If (Not Prop Is Nothing) Then
                    Prop.SetValue(Me, SimCore, Nothing)
                End If
                TT = TT.BaseType
            Loop
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

End Class

Partial Public Class In_F_LC_D63
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements SySimFWK.OISimDevice

    Private LastScanTime As TimeSpan

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_F_LC_D63:BoolSlider"

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_F_LC_D63_BoolSlider_In_SubS_LC_SR("SubS_LC_SR.In_F_LC_D63", Me)
            Dim TT = Me.GetType()
            TT = TT.BaseType
            Do While (Not TT Is Nothing)
                Dim Prop = TT.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If (Not Prop Is Nothing) Then
                    Prop.SetValue(Me, SimCore, Nothing)
                End If
                TT = TT.BaseType
            Loop
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

End Class

Partial Public Class In_F_LC_D64
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements SySimFWK.OISimDevice

    Private LastScanTime As TimeSpan

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_F_LC_D64:BoolSlider"

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_F_LC_D64_BoolSlider_In_SubS_LC_SR("SubS_LC_SR.In_F_LC_D64", Me)
            Dim TT = Me.GetType()
            TT = TT.BaseType
            Do While (Not TT Is Nothing)
                Dim Prop = TT.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If (Not Prop Is Nothing) Then
                    Prop.SetValue(Me, SimCore, Nothing)
                End If
                TT = TT.BaseType
            Loop
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

End Class

Partial Public Class In_F_LC_D66
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements SySimFWK.OISimDevice

    Private LastScanTime As TimeSpan

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_F_LC_D66:BoolSlider"

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_F_LC_D66_BoolSlider_In_SubS_LC_SR("SubS_LC_SR.In_F_LC_D66", Me)
            Dim TT = Me.GetType()
            TT = TT.BaseType
            Do While (Not TT Is Nothing)
                Dim Prop = TT.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If (Not Prop Is Nothing) Then
                    Prop.SetValue(Me, SimCore, Nothing)
                End If
                TT = TT.BaseType
            Loop
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

End Class

End Namespace
