Imports System.Windows.Forms

Imports SySimFwk


Namespace PredefinedControls
Public Class CSevenSegmentDisplayII : Inherits TextBox
	'Proprietà usata per la simulazione.
	Protected WithEvents SimCore As OSimDeviceCore

	'Ingressi.
	Protected Inp As OInputPort(Of OSingleValue)

	'Metodi del simulatore.
	Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
		' Assigning an OSingleValue to Text relies on a conversion to String.
		Text = Inp.GetLatchedValue
	End Sub
End Class
End Namespace
