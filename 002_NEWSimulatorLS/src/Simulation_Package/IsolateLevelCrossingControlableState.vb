' Two values that enable or disable isolation of the level crossing.
Namespace Simulation_Package
Public Enum IsolateLevelCrossingControlableState

	EnableIsolationOfTheLevelCrossing

	DisableIsolationOfTheLevelCrossing
End Enum
End Namespace
