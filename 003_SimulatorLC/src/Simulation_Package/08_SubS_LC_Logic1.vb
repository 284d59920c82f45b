#Region "Imports"

Imports SySimFWK
Imports SySimFWK.BRE

Imports SMSupport


#End Region


Namespace Simulation_Package

End Namespace ' End of Simulation_Package
