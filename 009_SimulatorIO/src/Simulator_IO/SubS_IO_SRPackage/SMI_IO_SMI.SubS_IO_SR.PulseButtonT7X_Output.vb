' Wires the T7X pulse button into the simulation. Bind drops old bindings, then joins the button's
' outp port to HilfMDM_Maintenance_Commanded on each core named SubS_IO_SR.SMI_IO.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types.EnumsData
Imports EULYNX_Profile.Data_Types.EnumsInterface
Imports EULYNX_Profile.Controls.PulseButton.EnumsControl
Imports EULYNX_Profile.Controls.PulseButton
Imports SMSupport

Namespace Simulator_IO.SubS_IO_SRPackage
 
  Partial Public Class SMI_T7X_PulseButton_In_SubS_IO_SR
    Inherits OSimDeviceCore


    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
      Dim DestCore As OSimDeviceCore = Nothing
      UnBind()
      '-------------

      For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.SMI_IO")
        ' If no core by that name exists, the loop body never runs and no binding is made here.
        BindPort(DestCore, "outp", "HilfMDM_Maintenance_Commanded", ErrList)
      Next
    End Sub

  End Class
End Namespace
