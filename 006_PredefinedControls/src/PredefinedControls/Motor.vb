' A first-order motor model: each step, speed changes by 0.01 times (current minus load) and is
' sent on OutRpm. Example: current 5 and load 3 add 0.02.
Imports System.Windows.Forms

Imports SySimFwk


Namespace PredefinedControls
Public Class Motor : Inherits PictureBox
	Protected WithEvents SimCore As OSimDeviceCore
	Dim CurrSpeed As Single

	Protected InCurrent As OInputPort(Of OSingleValue)
	Protected OutRpm As OOutputPort(Of OSingleValue)

	Protected InLoad As OInputPort(Of OSingleValue)

	Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
		Dim Current As Single = InCurrent.GetLatchedValue
		Dim Load As Single = InLoad.GetLatchedValue
		CurrSpeed += (Current - Load) * 0.01
		OutRpm.SetValue(CurrSpeed)
	End Sub
End Class
End Namespace
