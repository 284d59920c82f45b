#Region "Imports"


#End Region


Namespace Simulation_Package

End Namespace ' End of Simulation_Package
