Imports SySimFwk

Namespace PredefinedControls
Public Class CSingleValueGenerator : Inherits TrackBar
	'Proprietà usata per la simulazione.
	Protected WithEvents SimCore As OSimDeviceCore

	'Uscite.
	Protected Out As OOutputPort(Of OSingleValue)

	'Metodi del simulatore.
	Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
		' TrackBar.Value is an Integer, so the output only moves in whole units.
		Out.SetValue(Value)
	End Sub
End Class
End Namespace
