' Three handover values: none, initiated, or established with the local operator.
Namespace Simulation_Package
Public Enum LocalOperationHandoverControlableState

	NoHandOverToLocalOperator

	HandoverToLocalOperatorInitiated

	HandoverToLocalOperatorEstablished
End Enum
End Namespace
