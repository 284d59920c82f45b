Imports System.ComponentModel
Imports SySimFWK

Namespace EULYNX_Profile.Controls.BoolSlider

  <ToolboxItem(False)>
  Public Class BoolSlider
    Inherits TrackBar

    Protected outp As OOutputPort(Of Boolean)
    Private WithEvents SimCore As OSimDeviceCore

    Public Sub New()
      Minimum = 0
      Maximum = 1
    End Sub

    ''' <summary>
    ''' Runs on every write-outputs phase: the slider away from 0 sends True.
    ''' </summary>
    Public Sub send(Ph As OPhase) Handles SimCore.OnWriteOutputs
      outp.SetValue(Value <> 0)
    End Sub

  End Class

End Namespace
