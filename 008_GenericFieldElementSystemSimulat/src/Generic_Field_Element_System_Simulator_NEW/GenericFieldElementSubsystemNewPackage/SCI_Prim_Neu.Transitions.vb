Imports SySimFWK

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
#Region "Transitions5"
Partial Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim

End Class
#End Region


Partial Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim


End Class


Partial Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim

End Class

#Region "Transitions2"
Partial Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim

End Class
#End Region

Partial Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim

End Class


Partial Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim

End Class


Partial Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim

End Class


Partial Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim

End Class


Partial Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim

End Class


Partial Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim

End Class


Partial Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim

End Class


Partial Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim

End Class


Partial Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim

End Class


Partial Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim

End Class


Partial Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim

End Class


Partial Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim

End Class


Partial Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim

End Class


Partial Public Class SCI_Prim_Neu
    Inherits S_SCI_EfeS_Prim

End Class
End Namespace
