Imports System.ComponentModel
Imports SySimFWK

Namespace EULYNX_Profile.Controls.OutputIntegerBox

  <ToolboxItem(False)>
  Public Class OutputIntegerBox
    Inherits TextBox

    Protected inp As OInputPort(Of Integer)
    Private WithEvents SimCore As OSimDeviceCore

    ''' <summary>
    ''' On each read-inputs phase the box shows the latched integer as text, replacing anything
    ''' typed into it.
    ''' </summary>
    Public Sub updateInputValues(Ph As OPhase) Handles SimCore.OnReadInputs
      Text = inp.GetLatchedValue.ToString()
    End Sub

  End Class

End Namespace
