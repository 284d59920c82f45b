Imports SySimFWK

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
#Region "InputPins"
Partial Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim
End Class
#End Region


Partial Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim


End Class


#Region "OutputPins"
Partial Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim


End Class
#End Region
End Namespace
