' Two values: whether a non-critical failure is present or not.
Namespace Simulation_Package
Public Enum NonCriticalFailureStatusState

	ANonCriticalFailureIsPresent

	NoNonCriticalFailureIsPresent
End Enum
End Namespace
