' Each simulation step, writes the slider's current Value to its Decimal output port.
Imports SySimFwk

Namespace PredefinedControls
Public Class NumericSlider : Inherits DravetraSySimControls.NumericSlider
	Protected WithEvents SimCore As OSimDeviceCore

	Protected Outp As OOutputPort(Of Decimal)

	Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
		Outp.SetValue(Value)
	End Sub
End Class
End Namespace
