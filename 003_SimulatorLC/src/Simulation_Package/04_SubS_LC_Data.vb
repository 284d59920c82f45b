#Region "Imports"




Imports SySimFWK
Imports SySimFWK.BRE



#End Region


Namespace Simulation_Package

End Namespace ' End of Simulation_Package
