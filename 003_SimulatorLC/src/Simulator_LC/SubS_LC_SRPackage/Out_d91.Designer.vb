Namespace Simulator_LC.SubS_LC_SRPackage
<System.ComponentModel.ToolboxItem(True)> _
Partial Public Class Out_d91
    Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Private _SySimTooltip As String = "Out_d91:OutputTextBox"
    <System.ComponentModel.Category("SySim"),
     System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Private LastScanTime As TimeSpan
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Out_d91_OutputTextBox_In_SubS_LC_SR("SubS_LC_SR.Out_d91", Me)

            'Port Definition
            Dim myType As System.Type = Me.GetType
            Dim myBaseType As System.Type = myType.BaseType
            Do While Not myBaseType Is Nothing
                Dim SimCorePI As System.Reflection.PropertyInfo = myBaseType.GetProperty("SimCore",
                                                                                         System.Reflection.BindingFlags.Public Or
                                                                                         System.Reflection.BindingFlags.NonPublic Or
                                                                                         System.Reflection.BindingFlags.Instance Or
                                                                                         System.Reflection.BindingFlags.IgnoreCase)
                If Not SimCorePI Is Nothing Then
                    SimCorePI.SetValue(Me, SimCore, Nothing)
                End If
                myBaseType = myBaseType.BaseType
            Loop

            inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore
    End Function

End Class
End Namespace
