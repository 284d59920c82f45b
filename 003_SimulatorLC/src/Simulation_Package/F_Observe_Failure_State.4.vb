Imports SySimFWK
Imports SimSupport.SimPrimitives
Imports SMSupport
Namespace Simulation_Package
Partial Public Class F_Observe_Failure_State
    Implements SMQueued


End Class
End Namespace
