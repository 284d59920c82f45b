Imports EULYNX_Profile.Controls
Imports SySimFWK

Namespace GenericAdjacentSystemPackage
''' <summary>
''' Toolbox-visible button whose pulses go to T20in_Protocol_Error on every Adj_Sec core when bound.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class SCI_Sec_T20X
    Inherits PulseButton.PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "SCI_Sec_T20X:PulseButton"
    Private LastScanTime As TimeSpan
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' Built once, on the first call; later calls return the same core.
        If SimCore Is Nothing Then
            SimCore = New SCI_Sec_T20X_PulseButton_In_GenericAdjacentSystem("GenericAdjacentSystem.SCI_Sec_T20X", Me)
            Dim ThisType As Type = Me.GetType
            Dim CurrentType = ThisType.BaseType
            While (CurrentType IsNot Nothing)
                ' Each base class with a SimCore property, of any visibility or letter case, gets
                ' this same core.
                Dim SimCoreProperty As Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If (SimCoreProperty IsNot Nothing) Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            End While
            ' "outp" must match the port name the core constructor creates and binds.
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

End Class
End Namespace
