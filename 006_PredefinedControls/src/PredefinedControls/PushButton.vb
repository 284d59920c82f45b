' Drives a Boolean output port from a push button: each simulation step writes True while the
' button is down and False otherwise.
Imports SySimFWK
Imports SySal
Imports SySal.ComboBoxItem
Imports SySal.Management
Imports System.Drawing.Drawing2D

Namespace PredefinedControls
Public Class PushButton
    Inherits DravetraSySimControls.PushButton

#Region "SimCore wiring"

    Protected WithEvents SimCore As OSimDeviceCore

    Protected Outp As OOutputPort(Of Boolean)

    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Outp.SetValue(State = ButtonState.Down)
    End Sub

#End Region

End Class
End Namespace
