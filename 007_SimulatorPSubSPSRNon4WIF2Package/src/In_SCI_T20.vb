' Turns this pulse button into a simulator device. GetSimCore builds its core on the first call,
' copies it into each base type's SimCore property and binds outp to the core's "outp" port. Later
' calls return the cached core.
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types

<Global.System.ComponentModel.ToolboxItem(True)>
Partial Public Class In_SCI_T20
Inherits PulseButton
Implements OISimDevice

    ''' <summary>
    ''' Stays Nothing until the first GetSimCore call, and nothing else here assigns it.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Property SySimTooltip As String = "In_SCI_T20:PulseButton"

    Dim LastScanTime As TimeSpan
    Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_SCI_T20_PulseButton_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_SCI_T20", Me)

            Dim ThisType = Me.GetType : Dim CurrentType = ThisType.BaseType
            Do Until CurrentType Is Nothing
                ' The lookup ignores case and covers public and non-public instance properties, so
                ' base-class code that reads its own SimCore gets this same core instead of
                ' Nothing.
                Dim SimCoreProperty = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                If Not SimCoreProperty Is Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore)
                End If
                CurrentType = CurrentType.BaseType
            Loop

            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore

    End Function

End Class
