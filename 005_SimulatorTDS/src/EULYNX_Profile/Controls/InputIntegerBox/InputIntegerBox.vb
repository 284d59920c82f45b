Imports EULYNX_Profile.Controls.InputIntegerBox
Imports System.ComponentModel

Namespace EULYNX_Profile.Controls.InputIntegerBox

  <ToolboxItem(False)>
  Public Class InputIntegerBox
    Inherits TextBox

#Region "Properties"

    Protected outp As SySimFWK.OOutputPort(Of Integer)
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore 'Déclarer cette variable avec le mot clé WithEvents à la fin, nous permet de nous synchroniser avec les évènements de la classe Hérité OSimDeviceCore qui corresond à la propriété SimCore à à respecter son cycle de vie 

#End Region

    Public Sub send(Ph As SySimFWK.OPhase) Handles SimCore.OnWriteOutputs
      ' Integer.Parse throws on empty, non-numeric or out-of-range text, so the box needs a valid
      ' whole number at every write phase.
      outp.SetValue(Integer.Parse(Text))
    End Sub

  End Class

End Namespace
