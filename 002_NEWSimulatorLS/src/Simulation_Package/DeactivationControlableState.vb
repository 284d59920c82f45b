' Holds a single value, Deactivation, which is also the default.
Namespace Simulation_Package
Public Enum DeactivationControlableState

	Deactivation
End Enum
End Namespace
