Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Data_Types

Namespace EULYNX_Profile.Controls.PulseIndicator

  <ToolboxItem(False)>
  Public Class PulseIndicator
    Inherits PictureBox

    Private WithEvents SimCore As OSimDeviceCore

    Protected inp As OInputPort(Of PulsedIn)

    Public Sub New()
      BackColor = Color.DarkGray
      BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Height = 30
      Width = 30
    End Sub

    ''' <summary>
    ''' Called by the subclasses on every advance: the lamp is orange for a step in which a pulse
    ''' arrived, dark gray otherwise.
    ''' </summary>
    Public Sub SMQueueStep(CurrentTime As SMSupport.Time, ByRef TTL As SMSupport.Duration)
      If CBool(inp.GetLatchedValue) Then
        BackColor = Color.Orange
      Else
        BackColor = Color.DarkGray
      End If
    End Sub

    Public Sub SMGInitialize(Optional SingleStep As Boolean = False)
      BackColor = Color.DarkGray
    End Sub

    Public Sub SMGTerminate()
    End Sub

  End Class

End Namespace
