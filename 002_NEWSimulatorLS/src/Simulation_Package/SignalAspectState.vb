' The three commandable aspects plus No_Signal_Aspect.
Namespace Simulation_Package
Public Enum SignalAspectState

	Signal_Aspect_1

	Signal_Aspect_2

	Most_Restrict_Aspect

	No_Signal_Aspect
End Enum
End Namespace
