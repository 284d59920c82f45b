' Test text box that shows, each simulation step, the latched value of its string input port.
' Creating that port calls GetSimCore, which builds the core on first use.
Imports SySimFWK

Namespace SySimTest
Public Class TOutputControl
    Inherits System.Windows.Forms.TextBox
    Implements SySimFWK.OISimDevice

    Private InP As TStringInput = New TStringInput("InP", GetSimCore())
    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Text = InP.GetLatchedValue()
    End Sub

    Protected WithEvents SimCore As OSimDeviceCore

    Public Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New SySimFWK.OSimDeviceCore(Me, "Test")
        End If
        Return SimCore
    End Function
End Class
End Namespace
