' Each simulation step, publishes the knob's current Value on its Decimal output port.
Imports SySimFwk

Namespace PredefinedControls
Public Class Knob : Inherits DravetraSySimControls.Knob
	Protected WithEvents SimCore As OSimDeviceCore

	Protected Outp As OOutputPort(Of Decimal)

	Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
		Outp.SetValue(Value)
	End Sub
End Class
End Namespace
