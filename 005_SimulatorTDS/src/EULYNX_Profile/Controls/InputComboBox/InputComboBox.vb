Imports EULYNX_Profile.Controls.InputComboBox
Imports System.ComponentModel

Namespace EULYNX_Profile.Controls.InputComboBox

  <ToolboxItem(False)>
  Public Class InputComboBox
    Inherits ComboBox

    Private WithEvents SimCore As SySimFWK.OSimDeviceCore 'Déclarer cette variable avec le mot clé WithEvents à la fin, nous permet de nous synchroniser avec les évènements de la classe Hérité OSimDeviceCore qui corresond à la propriété SimCore à à respecter son cycle de vie 

#Region "Properties"

    Protected outp As SySimFWK.OOutputPort(Of String) 'Donne accès à la valeur dans onglet InputTextBox* du designer

#End Region

    ''' <summary>
    ''' Sends the displayed text on every write-outputs phase, whether it was typed or picked from
    ''' the list.
    ''' </summary>
    Public Sub send(Ph As SySimFWK.OPhase) Handles SimCore.OnWriteOutputs
      'Avec .Text à la fin, on acède à l'attribut Text
      outp.SetValue(Text)
    End Sub

  End Class

End Namespace
