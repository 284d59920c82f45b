Imports System.ComponentModel
Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
<Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class PrimS_SCI_T21_X
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice
    #Region " SySim Designer Code"
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Private _SySimTooltip As String = "PrimS_SCI_T21_X:PulseButton"
    <Category("SySim"), Description("Control Tooltip")> _
    Property SySimTooltip() As String
        Get
            Return Me._SySimTooltip
        End Get
        Set(ByVal value As String)
            Me._SySimTooltip = value
        End Set
    End Property
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            Me.SimCore = New PrimS_SCI_T21_X_PulseButton_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.PrimS_SCI_T21_X", Me)
            Dim ThisType As Type = Me.GetType()
            Dim CurrentType As Type = ThisType.BaseType

            Do While CurrentType IsNot Nothing
                Dim CoreField As Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.IgnoreCase)

                If CoreField IsNot Nothing Then
                    CoreField.SetValue(Me, SimCore, Nothing)
                End If

                CurrentType = CurrentType.BaseType
            Loop
            Me.outp = Me.SimCore.GetOutPorts("outp")

        End If
        Return Me.SimCore
    End Function

    #End Region

End Class
End Namespace
