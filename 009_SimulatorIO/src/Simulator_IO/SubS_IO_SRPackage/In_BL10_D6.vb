Imports SySimFWK
Imports System.ComponentModel
Imports System.Reflection
Imports EULYNX_Profile.Mods.FltwND
Namespace Simulator_IO.SubS_IO_SRPackage
<ToolboxItemAttribute(True)> _
Public Class In_BL10_D6
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "In_BL10_D6:InputIntegerBox"

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Get or create the SimCore object
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' Only the first call creates the core; later calls return it unchanged.
        If (Me.SimCore Is Nothing) Then
            Me.SimCore = New In_BL10_D6_InputIntegerBox_In_SubS_IO_SR("SubS_IO_SR.In_BL10_D6", Me)

            ' Stores the core in every SimCore property on the base types, matched in any case or
            ' visibility.
            Dim myType As Type = MyClass.GetType() ' Get type pointer
            ' Get the type pointer of the next type in the inheritance chain.
            myType = myType.BaseType
            Do While (Not (myType Is Nothing))
                ' Get the property information.
                Dim Prop As PropertyInfo = myType.GetProperty("SimCore", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If (Prop IsNot Nothing) Then
                    'Set value
                    Prop.SetValue(Me, Me.SimCore, Nothing)
                End If
                ' Get the type pointer of the next type in the inheritance chain.
                myType = myType.BaseType
            Loop
            ' Port name must equal the one used in the core's constructor.
            Me.outp = Me.SimCore.GetOutPorts("outp")
        End If
        Return Me.SimCore
    End Function


End Class
End Namespace
