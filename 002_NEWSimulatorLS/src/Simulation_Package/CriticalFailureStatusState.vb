' Two values: whether a critical failure is present or not.
Namespace Simulation_Package
Public Enum CriticalFailureStatusState

	ACriticalFailureIsPresent

	NoCriticalFailureIsPresent
End Enum
End Namespace
