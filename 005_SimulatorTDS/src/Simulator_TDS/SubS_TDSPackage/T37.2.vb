' Lazily creates the simulation core behind a designer-placed pulse button and returns that same
' core on every later call. On first use, the new core is also written into each SimCore property
' found while walking up the base types. The button's outp field is then filled from the port the
' core holds under the name outp.
Imports System.Reflection
Imports EULYNX_Profile.Data_Types
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
<ComponentModel.ToolboxItem(True)>
Public Class T37
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <ComponentModel.Category("SySim")>
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "T37:PulseButton"
    Dim LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New T37_PulseButton_In_SubS_TDS("SubS_TDS.T37", Me)

            Dim MyType As Type = Me.GetType().BaseType
            Do While MyType IsNot Nothing
                ' IgnoreCase lets a property spelled Simcore or SIMCORE match as well, and
                ' NonPublic lets a Protected or Private one match.
                Dim MyPropInfo As PropertyInfo = MyType.GetProperty("SimCore", BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                If MyPropInfo IsNot Nothing Then
                    MyPropInfo.SetValue(Me, SimCore, Nothing)
                End If
                MyType = MyType.BaseType
            Loop

            outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of PulsedOut))
        End If

        Return SimCore
    End Function

End Class
End Namespace
