' Each step, lights the bulb from its Boolean input; with no port assigned, On keeps its state.
Imports SySimFwk

Namespace PredefinedControls
Public Class LedBulb : Inherits DravetraSySimControls.LedBulb
	Protected WithEvents SimCore As OSimDeviceCore

	Protected Inp As OInputPort(Of Boolean)

	Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
		If Not Inp Is Nothing Then
			[On] = Inp.GetLatchedValue
		End If
	End Sub
End Class
End Namespace
