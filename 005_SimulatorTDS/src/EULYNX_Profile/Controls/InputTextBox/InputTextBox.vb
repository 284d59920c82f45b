Imports EULYNX_Profile.Controls.InputTextBox
Imports System.ComponentModel

Namespace EULYNX_Profile.Controls.InputTextBox

  <ToolboxItem(False)>
  Public Class InputTextBox
    Inherits TextBox

#Region "Properties"

    Protected outp As SySimFWK.OOutputPort(Of String) 'Donne accès à la valeur dans onglet InputTextBox* du designer
    Private WithEvents SimCore As SySimFWK.OSimDeviceCore 'Déclarer cette variable avec le mot clé WithEvents à la fin, nous permet de nous synchroniser avec les évènements de la classe Hérité OSimDeviceCore qui corresond à la propriété SimCore à à respecter son cycle de vie 

#End Region

    ''' <summary>
    ''' Runs on every write-outputs phase, so the port gets the current text each cycle, even if it
    ''' is unchanged or empty.
    ''' </summary>
    Public Sub send(Ph As SySimFWK.OPhase) Handles SimCore.OnWriteOutputs
      outp.SetValue(Text)
    End Sub

  End Class

End Namespace
