' Six functional status values; DeactivatingAndUnprotected is the zero default.
Namespace Simulation_Package
Public Enum FunctionalStatusState

	DeactivatingAndUnprotected

	ActivatedAndUnprotected

	ActivatedAndProtected

	PreActivated

	IsolatedLC

	DeactivatedAndIdle
End Enum
End Namespace
