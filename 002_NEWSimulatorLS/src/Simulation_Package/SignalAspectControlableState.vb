' Three commandable aspects; Signal_Aspect_1 is the zero default.
Namespace Simulation_Package
Public Enum SignalAspectControlableState

	Signal_Aspect_1

	Signal_Aspect_2

	Most_Restrict_Aspect
End Enum
End Namespace
