' Declares an empty control bar for the generic field element subsystem that inherits all
' behaviour from the predefined SySimControlBar.
Option Explicit On
Imports SySimFWK
Imports SySimFWK.Connectors
Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
#Region "Control Bar SySim"
Public Class SySimControlBar_GenericFieldElementSubsystemNew
    Inherits Global.PredefinedControls.SySimControlBar
End Class
#End Region
End Namespace
