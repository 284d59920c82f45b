Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Data_Types

Namespace EULYNX_Profile.Controls.PulseButton

  <ToolboxItem(False)>
  Public Class PulseButton
    Inherits Button

    Protected outp As OOutputPort(Of PulsedOut)
    Private WithEvents SimCore As OSimDeviceCore

    ' A click waits here until the next write-outputs phase sends it as one pulse.
    Private Pending As Boolean

    Private Sub Pressed(sender As Object, e As EventArgs) Handles Me.Click
      Pending = True
    End Sub

    ''' <summary>
    ''' Only the Pre phase sends. Pending is cleared first, so any number of clicks before that
    ''' phase give a single pulse.
    ''' </summary>
    Public Sub send(Ph As OPhase) Handles SimCore.OnWriteOutputs
      If Ph = OPhase.Pre AndAlso Pending Then
        Pending = False
        outp.SetValue(CType(True, PulsedOut))
      End If
    End Sub

    ''' <summary>
    ''' Drops a click made before the simulation was ready, so it is not sent as a pulse at start.
    ''' </summary>
    Public Sub initialise(ByRef Rejections As Integer, ErrList As OErrorList) Handles SimCore.OnReadyToStart
      Pending = False
    End Sub

  End Class

End Namespace
