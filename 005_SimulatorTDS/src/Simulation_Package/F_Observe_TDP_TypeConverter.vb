Imports SMSupport

Namespace Simulation_Package
Partial Public Class F_Observe_TDP
    Inherits SMQueued

End Class
End Namespace
