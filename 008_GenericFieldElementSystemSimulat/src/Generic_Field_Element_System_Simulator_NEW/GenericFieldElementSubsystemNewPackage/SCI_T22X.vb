' Makes a pulse button act as a simulation device whose pulses reach the SCI_Sec_NEU cores.
' GetSimCore builds the core only once, shares it with each ancestor's SimCore property, and then
' links the control's outp member to the core's port named outp.
Imports System.ComponentModel
Imports SySimFWK


Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
<ToolboxItem(True)>
Public Class SCI_T22X
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "SCI_T22X:PulseButton"
    Private LastScanTime As TimeSpan

    <Category("SySim")>
    <Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' Only the first call creates the core; later calls return it unchanged.
            SimCore = New SCI_T22X_PulseButton_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.SCI_T22X", Me)

            Dim ThisType = Me.GetType
            Dim CurrentType As Type = ThisType.BaseType
            While CurrentType IsNot Nothing
                ' Each base type's SimCore property, matched in any letter case, is set to this
                ' same instance.
                Dim Prop = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or
                                              Reflection.BindingFlags.Public Or Reflection.BindingFlags.IgnoreCase)
                If Prop IsNot Nothing Then Prop.SetValue(Me, SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            End While

            ' The name must equal the one the core's constructor gives the port.
            outp = SimCore.GetOutPorts("outp")
        End If

        Return SimCore
    End Function


End Class
End Namespace
