' Test text box that publishes its text each simulation step through a string output port. The
' port's initializer calls GetSimCore, which creates the device core on first use.
Imports SySimFWK

Namespace SySimTest
Public Class TInputControl
    Inherits System.Windows.Forms.TextBox
    Implements SySimFWK.OISimDevice

    Private OutP As TStringOutput = New TStringOutput("OutP", GetSimCore())
    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        OutP.SetValue(Text)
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
