' Shows a boolean input port as a 30 by 30 square. On each OnReadInputs event, the latched value
' paints it orange when true and dark gray when false. When the core signals it is ready to start,
' the square goes back to dark gray.
Imports EULYNX_Profile.Controls.BoolIndicator
Imports System.ComponentModel
Imports SySimFWK

Namespace EULYNX_Profile.Controls.BoolIndicator

  <ToolboxItem(False)>
  Public Class BoolIndicator
    Inherits PictureBox

    Private WithEvents SimCore As OSimDeviceCore

    Protected inp As OInputPort(Of Boolean)

    Public Sub updateInputValues(Ph As OPhase) Handles SimCore.OnReadInputs
      If inp.GetLatchedValue Then
        BackColor = Color.Orange

      Else
        BackColor = Color.DarkGray
      End If
    End Sub

    Public Sub initialise(ByRef Rejections As Integer, ErrList As OErrorList) Handles SimCore.OnReadyToStart
      ' Clears any colour left over from an earlier run before new values arrive.
      BackColor = Color.DarkGray
    End Sub


    Public Sub New()
      'Set the defautl cilor to Gray
      BackColor = Color.DarkGray
      BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Height = 30
      Width = 30
    End Sub

  End Class

End Namespace
