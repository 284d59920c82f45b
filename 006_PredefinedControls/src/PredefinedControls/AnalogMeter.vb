' Each simulation step, copies the latched Decimal from its input port into the meter's displayed
' Value.
Imports System.Windows.Forms

Imports SySimFwk


Namespace PredefinedControls
Public Class AnalogMeter : Inherits DravetraSySimControls.AnalogMeter
	Protected WithEvents SimCore As OSimDeviceCore

	Protected Inp As OInputPort(Of Decimal)
	Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
		Me.Value = Inp.GetLatchedValue
	End Sub
End Class
End Namespace
