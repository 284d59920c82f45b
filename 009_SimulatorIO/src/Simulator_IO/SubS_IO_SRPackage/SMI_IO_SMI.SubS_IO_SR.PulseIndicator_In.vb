' Bind for the T21X pulse indicator core only clears existing bindings, so nothing is connected
' from this side.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types.EnumsData
Imports EULYNX_Profile.Data_Types.EnumsInterface
Imports EULYNX_Profile.Controls.PulseIndicator.EnumsControl
Imports EULYNX_Profile.Controls.PulseIndicator
Imports SMSupport

Namespace Simulator_IO.SubS_IO_SRPackage

  Partial Public Class SMI_T21X_PulseIndicator_In_SubS_IO_SR
    Inherits OSimDeviceCore


    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
      Dim OSC As OSimDeviceCore = Nothing
      UnBind()
      '-------------
    End Sub

  End Class
End Namespace
