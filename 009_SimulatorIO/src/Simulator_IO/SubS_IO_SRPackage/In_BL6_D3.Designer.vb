Namespace Simulator_IO.SubS_IO_SRPackage
<System.ComponentModel.ToolboxItem(True)> _
Partial Public Class In_BL6_D3
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    'Control Properties
    Private _SySimTooltip As String = "In_BL6_D3:BoolSlider"
    <System.ComponentModel.Category("SySim")> _
    <System.ComponentModel.Description("Control Tooltip")> _
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_BL6_D3_BoolSlider_In_SubS_IO_SR("SubS_IO_SR.In_BL6_D3", Me) 'Device Type and Name
            Dim CurType As Type = Me.GetType
            Dim ParentType As Type = CurType.BaseType
            'Loop through base Type and dependencies to find OISimDevice interface
            While (ParentType IsNot Nothing)
                Dim DevProp = ParentType.GetProperty("SimCore", Reflection.BindingFlags.Instance _
                                                             Or Reflection.BindingFlags.Public _
                                                             Or Reflection.BindingFlags.NonPublic _
                                                             Or Reflection.BindingFlags.IgnoreCase)
                If DevProp IsNot Nothing Then DevProp.SetValue(Me, SimCore)
                ParentType = ParentType.BaseType
            End While
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
End Class
End Namespace
