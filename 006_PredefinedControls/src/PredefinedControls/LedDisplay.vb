' Each simulation step, shows the latched string from its input port as the display text.
Imports SySimFwk

Namespace PredefinedControls
Public Class LedDisplay : Inherits DravetraSySimControls.LedDisplay
	Protected WithEvents SimCore As OSimDeviceCore

	Protected Inp As OInputPort(Of String)

	Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
		Text = Inp.GetLatchedValue
	End Sub
End Class
End Namespace
