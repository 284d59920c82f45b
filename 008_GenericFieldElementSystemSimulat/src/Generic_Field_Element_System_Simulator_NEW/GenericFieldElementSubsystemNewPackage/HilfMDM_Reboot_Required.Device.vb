' Connects a pulse-button control to a simulation core so the button takes part in the simulator.
' GetSimCore builds the core on its first call and gives the same instance to any ancestor
' property named SimCore. It then links the inherited outp member to the core's "outp" port. Later
' calls return the cached core.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Windows.Forms

Imports SMSupport
Imports SySimFWK
Imports Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Imports EULYNX_Profile.Controls.PulseButton

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
<ToolboxItem(True)> Public Class HilfMDM_Reboot_Required
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "HilfMDM_Reboot_Required:PulseButton"
    ''' <summary>
    ''' Cached core. It is Nothing until GetSimCore runs for the first time.
    ''' </summary>
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' Everything inside this branch runs once per control. A second call skips it and returns
        ' the existing core.
        If SimCore Is Nothing Then
            SimCore = New HilfMDM_Reboot_Required_PulseButton_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.HilfMDM_Reboot_Required", Me)

            Dim MyType As System.Type = Me.GetType()
            Dim BaseType = MyType.BaseType
            ' Walks every ancestor type up to Object. GetProperty matches "SimCore" in any case
            ' and at any visibility. Each base type exposing such a property gets this same core,
            ' not a separate one.
            Do While BaseType IsNot Nothing
                Dim propinfo As System.Reflection.PropertyInfo = BaseType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                If propinfo IsNot Nothing Then
                    propinfo.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            Loop
            ' The lookup string must equal the port name given in the core's constructor.
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
End Class
End Namespace
