' Connects an OutputTextBox display control to the SySim framework. On first use, GetSimCore
' builds a device core, shares it with any SimCore property found on base classes, and binds the
' inherited inp member to the core's "inp" input port.
Imports System.ComponentModel
Imports System.Reflection
Imports SySimFWK
Imports EULYNX_Profile.Controls.OutputTextBox

Namespace Simulator_IO.SubS_IO_SRPackage
<ToolboxItem(True)>
Public Class Out_BL5_D1
    Inherits OutputTextBox
    Implements OISimDevice

    'SySim code
    Protected WithEvents SimCore As OSimDeviceCore
    <Category("SySim"), Description("Control Tooltip")> Public Property SySimTooltip As String = "Out_BL5_D1:OutputTextBox"

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Acces method to Core retrieving it via port ID
    ''' </summary>
    ''' <returns></returns>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' The core is created only while the field is still Nothing, so repeated calls reuse it
        ' and skip the wiring.
        If (SimCore Is Nothing) Then
            SimCore = New Out_BL5_D1_OutputTextBox_In_SubS_IO_SR("SubS_IO_SR.Out_BL5_D1", Me)

            'inherited control
            Dim MyType As Type = Me.GetType()
            Dim BaseT As Type = MyType.BaseType
            While BaseT IsNot Nothing
                ' The search covers every ancestor type, matching a SimCore property in any letter
                ' case and of any visibility.
                Dim SimCoreProp As PropertyInfo = BaseT.GetProperty("SimCore", BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                If SimCoreProp IsNot Nothing Then SimCoreProp.SetValue(Me, SimCore, Nothing)
                BaseT = BaseT.BaseType
            End While

            ' The port lookup must follow core creation, because GetInPorts is called on the new
            ' core.
            inp = SimCore.GetInPorts("inp")     'connect an InputPort to the object property

        End If
        Return SimCore
    End Function
End Class

End Namespace
