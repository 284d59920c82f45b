' Motor whose dynamics run in an external Simulink model. At simulation start it fetches the
' remote server from the simulation master. On each step it sends current minus load to one model
' path, then reads the speed back from another and outputs it. OnSimulationStart must run before
' any OnAdvanceTo, because Srv is set only there.
Imports System.Windows.Forms

Imports SySimFwk
Imports ObriNix


Namespace PredefinedControls
Public Class SkMotor : Inherits PictureBox
	Protected WithEvents SimCore As OSimDeviceCore
	Dim CurrSpeed As Single
	Dim Srv As MRemoteSimServer

	Protected InCurrent As OInputPort(Of OSingleValue)
	Protected InLoad As OInputPort(Of OSingleValue)
	Protected OutRpm As OOutputPort(Of OSingleValue)

	'Funzioni simulatore.
	Public Sub OnReadyToStart(ByRef Rejections As Integer, ByVal ErrList As OErrorList) Handles SimCore.OnReadyToStart
		' Adds no rejections, so this device never blocks the start.
		Rejections += 0
	End Sub

	Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
		Srv = SimCore.GetSimMaster.GetSimulinkServer
	End Sub

	Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
		'Invio evento a Simulink.
		Dim Current As Single = InCurrent.GetLatchedValue
		Dim Load As Single = InLoad.GetLatchedValue
		Dim SendData As Double = Current - Load
		' The path strings must match the block names in the remote model.
		Srv.Send(SendData, "SimpleInputScenario\DataInput")

		'Ricezione risposta di Simulink.
		Dim RcvData As Double
		RcvData = Srv.Receive("SimpleInputScenario\DataOutput")

		'Registrazione del dato ricevuto da Simulink.
		OutRpm.SetValue(RcvData)
	End Sub

	Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
	End Sub
End Class
End Namespace
