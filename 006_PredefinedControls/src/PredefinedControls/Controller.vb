' A discrete PI controller. Each simulation step it reads the set point and the feedback, adds
' their difference to a running error sum, and writes Kp*error + Ki*sum to its output port.
Imports System.Windows.Forms

Imports SySimFwk


Namespace PredefinedControls
Public Class Controller : Inherits PictureBox
	Protected WithEvents SimCore As OSimDeviceCore
	Dim IntegralError As Single

	Protected InSet As OInputPort(Of OSingleValue)
	Protected OutCurrent As OOutputPort(Of OSingleValue)

	Protected InFeedback As OInputPort(Of OSingleValue)

	Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
		Dim Kp As Single = Me.Kp()
		Dim Ki As Single = Me.Ki()

		Dim RefI As Single = InSet.GetLatchedValue
		Dim measuredI As Single = InFeedback.GetLatchedValue


		Dim Err As Single = RefI - measuredI
		' Nothing in this class clears the sum, and it is not scaled by the step time.
		IntegralError += Err
		' Example: error 2 on the first step gives 12*2 + 0.1*2 = 24.2.
		Dim Output As Single = Kp * Err + Ki * IntegralError
		OutCurrent.SetValue(Output)
	End Sub

	Public Overridable Function Kp() As Single
		Return 12
	End Function
	Public Overridable Function Ki() As Single
		Return 0.1
	End Function
End Class
End Namespace
