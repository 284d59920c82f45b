' Two luminosity values, Day and Night; Day is the default.
Namespace Simulation_Package
Public Enum LuminosityState

	Day

	Night
End Enum
End Namespace
