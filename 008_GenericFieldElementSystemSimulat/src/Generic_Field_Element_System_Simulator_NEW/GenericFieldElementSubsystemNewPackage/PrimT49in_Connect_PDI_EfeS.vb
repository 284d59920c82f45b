Imports EULYNX_Profile.Data_Types

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
    <System.ComponentModel.ToolboxItem(True)>
    Public Class PrimT49in_Connect_PDI_EfeS
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements SySimFWK.OISimDevice

        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

        <System.ComponentModel.Category("SySim")>
        <System.ComponentModel.Description("Control Tooltip")>
        Property SySimTooltip As String = "PrimT49in_Connect_PDI_EfeS:PulseButton"

        Dim LastScanTime As TimeSpan

        ''' <summary>
        ''' Returns the Simulation Core of this device
        ''' </summary>
        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            ' The core is created only on the first call. Later calls return the same instance, so
            ' ports and bindings are built once per control.
            If SimCore Is Nothing Then
                SimCore = New PrimT49in_Connect_PDI_EfeS_PulseButton_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.PrimT49in_Connect_PDI_EfeS", Me)
                ' --- Restore assignments to the base class fields that may or will be overwritten by the descendant class constructor
                Dim ThisType As Type = Me.GetType()
                Dim ThisBaseType As Type = ThisType.BaseType
                ' --- Loop over inheritance chain to find property declarations matching the specific field identified by member  
                Do Until ThisBaseType Is Nothing
                    ' IgnoreCase matches any casing of SimCore. The loop does not stop at the
                    ' first match, so every ancestor declaring such a property receives this core.
                    Dim FoundProperty As System.Reflection.PropertyInfo = ThisBaseType.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)
                    If FoundProperty IsNot Nothing Then FoundProperty.SetValue(Me, SimCore, Nothing)
                    ThisBaseType = ThisBaseType.BaseType
                Loop

                ' "outp" must match the port name the core's constructor creates.
                Me.outp = SimCore.GetOutPorts("outp")

            End If
            Return SimCore
        End Function

    End Class
End Namespace
