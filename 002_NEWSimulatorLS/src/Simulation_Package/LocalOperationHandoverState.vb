' Two values: allow handover, or return handover from the local operator.
Namespace Simulation_Package
Public Enum LocalOperationHandoverState

	AllowHandovertoLocalOperator

	ReturnHandoverFromLocalOperator
End Enum
End Namespace
