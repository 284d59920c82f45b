Imports EULYNX_Profile.Controls.InputIntegerBox
Imports System.ComponentModel

Namespace EULYNX_Profile.Controls.InputIntegerBox

  <ToolboxItem(False)>
  Public Class InputIntegerBox
    Inherits TextBox

#Region "Properties"

    Protected outp As SySimFWK.OOutputPort(Of Integer)
    Private Held As Integer
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore 'Déclarer cette variable avec le mot clé WithEvents à la fin, nous permet de nous synchroniser avec les évènements de la classe Hérité OSimDeviceCore qui corresond à la propriété SimCore à à respecter son cycle de vie 

#End Region

    Public Sub send(Ph As SySimFWK.OPhase) Handles SimCore.OnWriteOutputs
      ' Text that is no whole number (empty, half typed) sends the last whole number the box held.
      Dim v As Integer
      If Integer.TryParse(Text, v) Then Held = v
      outp.SetValue(Held)
    End Sub

  End Class

End Namespace
