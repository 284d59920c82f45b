' Supplies a toolbox pulse-button control that also acts as a simulator device for the
' disconnected signal. The first call to GetSimCore creates the companion core under the name
' GenericFieldElementSubsystemNew.SCP_disconnected. It then pushes that core into each SimCore
' property found on the base types and takes the core's outp port into the control. Later calls
' return the same core.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports System.ComponentModel


Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
<ToolboxItem(True)> _
Public Class SCP_disconnected
	Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
	Implements OISimDevice

    ''' <summary>
    ''' Stays Nothing until the first GetSimCore call and then keeps that one core for the control's
    ''' lifetime.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    Public Sub New()
        ' Default text shown as the control's tooltip, exposed in the designer under the SySim
        ' category.
        SySimTooltip = "SCP_disconnected:PulseButton"
    End Sub

    Private LastScanTime As TimeSpan

    <CategoryAttribute("SySim"), DescriptionAttribute("Control Tooltip")> _
    Public Property SySimTooltip As String

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' Creating the core only once keeps one set of ports per control; binding happens on this
        ' single instance.
        If SimCore Is Nothing Then
                SimCore = New SCP_disconnected_PulseButton_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.SCP_disconnected", Me)
                'Override generated partial SimCore property at runtime
                Dim ThisType As System.Type = Me.GetType
                ' The search starts at the base type, so this class's own field is skipped. A
                ' SimCore property is matched by name regardless of case, and each match up the
                ' chain is set, not only the first.
                Dim CurrentType As System.Type = ThisType.BaseType
                While Not CurrentType Is Nothing
                    Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.IgnoreCase)
                    If SimCoreProperty IsNot Nothing Then
                        SimCoreProperty.SetValue(Me, SimCore, Nothing)
                    End If
                    CurrentType = CurrentType.BaseType
                End While

                ' This name must match the one the core's constructor gave its output port, or no
                ' port is found.
                Me.outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

End Class
End Namespace
