' Two local requests: activate or deactivate the level crossing.
Namespace Simulation_Package
Public Enum LocalRequestState

	LocalRequestToActivateTheLevelCrossing

	LocalRequestToDeactivateTheLevelCrossing
End Enum
End Namespace
