' Adds to the partial class its OISimDevice implementation and a per-instance LastScanTime field.
Imports SySimFWK
Imports VBSimLibs
Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Partial Public Class PrimS_SCI_D50X
    Implements OISimDevice
    Private LastScanTime As TimeSpan
End Class
End Namespace
