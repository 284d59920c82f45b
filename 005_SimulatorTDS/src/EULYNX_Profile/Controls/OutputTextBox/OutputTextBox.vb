' Displays a string input port as text: each OnReadInputs event copies the port's latched value
' into the box.
Imports EULYNX_Profile.Controls.OutputTextBox
Imports System.ComponentModel

Namespace EULYNX_Profile.Controls.OutputTextBox

  <ToolboxItem(False)>
  Public Class OutputTextBox
    Inherits TextBox

#Region "Properties"

    Private WithEvents SimCore As SySimFWK.OSimDeviceCore
    Protected inp As SySimFWK.OInputPort(Of String) 'Donne accès à la valeur dans onglet InputTextBox* du designer

#End Region

    Public Sub receive(Ph As SySimFWK.OPhase) Handles SimCore.OnReadInputs
      ' Overwrites whatever the box showed before, so no earlier values are kept.
      Text = inp.GetLatchedValue
    End Sub

  End Class

End Namespace
