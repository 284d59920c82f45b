' Three detection element states: vacant, occupied or failed.
Namespace Simulation_Package
Public Enum DetectionElementStatusState

	DetectionElementIsVacant

	DetectionElementIsOccupied

	DetectionElementIsFailed
End Enum
End Namespace
