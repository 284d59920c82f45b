Option Strict Off
Option Explicit On
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Controls

Namespace Simulator_LC.SubS_LC_SRPackage
''' <summary>
''' Makes the control available in the Windows Forms designer toolbox.
''' </summary>
<ToolboxItem(True)> _
Public Class Out_S_SCI_LC_DT8
    Inherits OutputTextBox.OutputTextBox
    Implements OISimDevice
#Region "variables Declaration"

    ''' <summary>
    ''' ''' <En>The simulation Device Core 
    ''' <remarks>
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Private _SySimTooltip As String = "Out_S_SCI_LC_DT8:OutputTextBox" 'Default Value

    Private LastScanTime As TimeSpan

#End Region

    ''' <summary>
    ''' <En>Returns the simulation Device Core.
    ''' <Ar>تغيد نواة المحاكاة.</Ar></En>
    ''' <remarks>This method is automatically generated. Do not modify it.
    ''' <Ar>هذه الدالة تولد آليا و لايجب تغييرها.</Ar></remarks>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        ' The core is built only on the first call. Later calls return the same instance, so its
        ' input port is registered once.
        If SimCore Is Nothing Then
            'Create CoreDevice and assign it to the base control 
            SimCore = New Out_S_SCI_LC_DT8_OutputTextBox_In_SubS_LC_SR("SubS_LC_SR.Out_S_SCI_LC_DT8", Me)
            'Assign the Core Device to the base
            Dim MyType As Type
            MyType = Me.GetType
            'get the first base type
            Dim tmpType As Type = MyType.BaseType
            While Not tmpType Is Nothing
                ' Searches public and non-public instance properties and ignores case, so an
                ' ancestor's SimCore property is found at any access level.
                Dim Prop As Reflection.PropertyInfo = tmpType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic)
                If Not Prop Is Nothing Then
                    Prop.SetValue(Me, SimCore, Nothing)
                End If
                tmpType = tmpType.BaseType
            End While
            ' Must follow core creation, since the port is created in the core constructor. "inp"
            ' has to match the port name passed there.
            inp = SimCore.GetInPorts("inp")

        End If

        Return SimCore
    End Function

    <Category("SySim"), Description("Control Tooltip")> _
    Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal Value As String)
            _SySimTooltip = Value
        End Set
    End Property

End Class
End Namespace
