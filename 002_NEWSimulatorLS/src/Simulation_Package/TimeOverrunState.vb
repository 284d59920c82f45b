' Three values: no closure overrun, overrun occurred, or not applicable.
Namespace Simulation_Package
Public Enum TimeOverrunState

	NoClosureTimeOverrun

	ClosureTimeOverrunOccured

	TimeOverrunIsNotApplicable
End Enum
End Namespace
