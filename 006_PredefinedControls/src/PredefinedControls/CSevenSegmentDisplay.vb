Imports System.Windows.Forms

Imports SySimFwk


Namespace PredefinedControls
Public Class CSevenSegmentDisplay : Inherits TextBox
	'Proprietà usata per la simulazione.
	Protected WithEvents SimCore As OSimDeviceCore

	'Ingressi.
	Protected Inp As OInputPort(Of Single)

	'Metodi del simulatore.
	Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
		' Single.ToString follows the current culture, so the decimal separator can vary.
		Text = Inp.GetLatchedValue.ToString
	End Sub
End Class
End Namespace
