' Bind on the T32out device core only calls UnBind; it binds no ports and adds nothing to ErrList.
Namespace Simulator_LC.SubS_LC_SRPackage
Partial Public Class T32out_PulseIndicator_In_SubS_LC_SR
  Inherits SySimFWK.OSimDeviceCore


#Region "Bind"

  Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
    Dim SimDeviceCoreIterator As SySimFWK.OSimDeviceCore = Nothing

    MyBase.UnBind()

  End Sub
#End Region

 
End Class
End Namespace
