' Bind clears this button core's bindings, then connects its outp port to the S_SCI cores that the
' sim master knows.
Namespace Simulator_LC.SubS_LC_SRPackage
Partial Public Class T44in_Initiate_Maintenance_PulseButton_In_SubS_LC_SR
  Inherits SySimFWK.OSimDeviceCore


#Region "Bind"

  Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
    Dim SimDeviceCoreIterator As SySimFWK.OSimDeviceCore = Nothing

    MyBase.UnBind()

    ' Every core named SubS_LC_SR.S_SCI gets outp bound under T44in_Initiate_Maintenance; if there
    ' is no such core, nothing is bound.
    For Each SimDeviceCoreIterator In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LC_SR.S_SCI")
      MyBase.BindPort(SimDeviceCoreIterator, "outp", "T44in_Initiate_Maintenance", ErrList)
    Next

  End Sub
#End Region

 
End Class
End Namespace
