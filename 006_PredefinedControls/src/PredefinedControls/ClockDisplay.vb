' Shows hours and minutes as four separate digit controls. Setting HH or MM stores the number,
' splits it into a tens digit and a units digit for its two controls, and then repaints; a
' negative value sets both digits to -1 instead.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Namespace PredefinedControls
Partial Public Class ClockDisplay
	Inherits System.Windows.Forms.UserControl

	#Region "Declarations"
	''' <summary>
	''' Starting values only: the digit controls are not updated until a setter runs.
	''' </summary>
	Private _HH As Integer = &H58
	Private _MM As Integer = &H58
	#End Region

	#Region "Constructors"
	Public Sub New()

	   ' This call is required by the Windows Form Designer.
	  InitializeComponent()
	   ' Add any initialization after the InitializeComponent() call.

	End Sub
	#End Region

	#Region "Public Interface"

	Public Property HH() As Integer
		Get
			Return _HH
		End Get
		Set(ByVal Value As Integer)
			_HH = Value
			If Value >= 0 Then
				' Example: 17 gives tens 1 and units 7.
				H_hmm.Value = Value \ 10
				h_H_mm.Value = Value Mod 10
			Else
				H_hmm.Value = -1
				h_H_mm.Value = -1
			End If
			Refresh()
		End Set
	End Property
		Public Property MM() As Integer
			Get
				Return _MM
			End Get
			Set(ByVal Value As Integer)
				_MM = Value
				If Value >= 0 Then
					hh_M_m.Value = Value \ 10
					hhm_M.Value = Value Mod 10
				Else
					hh_M_m.Value = -1
					hhm_M.Value = -1
				End If
				Refresh()
			End Set
		End Property
	#End Region
End Class

End Namespace
