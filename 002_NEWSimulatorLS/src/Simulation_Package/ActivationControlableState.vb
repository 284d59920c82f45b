' Lists two values, Activation and Pre_activation, of this controllable state.
Namespace Simulation_Package
Public Enum ActivationControlableState

	Activation

	Pre_activation
End Enum
End Namespace
