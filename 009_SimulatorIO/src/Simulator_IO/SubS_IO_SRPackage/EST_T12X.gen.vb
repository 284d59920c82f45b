Imports System.ComponentModel

Namespace Simulator_IO.SubS_IO_SRPackage
<ToolboxItem(True)> _
Partial Public Class EST_T12X

    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements SySimFWK.OISimDevice

    '--references to Simulation ports
    '(none)


    'Create the the driver core with the method factory defined for this port
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore

        ' Created only once. Assigning this WithEvents field is what attaches the Handles SimCore
        ' methods, so they never run before the first call.
        If SimCore Is Nothing Then
            SimCore = New EST_T12X_PulseIndicator_In_SubS_IO_SR("SubS_IO_SR.EST_T12X", Me)

            'Hack To set The SimCore property in the base class
            Dim mytype As System.Type = Me.GetType()
            ' Here SimCore is a shadowing field, so ancestors with a SimCore property, public or
            ' not, are given the same core by reflection.
            Dim myBaseType As System.Type = mytype.BaseType
            Do While Not myBaseType Is Nothing
                Dim SimCoreInfo As System.Reflection.PropertyInfo = myBaseType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                If Not SimCoreInfo Is Nothing Then
                    SimCoreInfo.SetValue(Me, SimCore, Nothing)
                End If
                myBaseType = myBaseType.BaseType
            Loop

            '--references to Simulation ports
            inp = SimCore.GetInPorts("inp")

        End If
        Return SimCore

    End Function


End Class
End Namespace
