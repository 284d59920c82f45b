' Holds per-instance state shared across the class: step time, start-up flag, last message sender
' and the simulation core that receives state entries.
Imports SySimFWK
Imports SimSupport.SimPrimitives
Imports SMSupport
Namespace Simulation_Package
Partial Public Class F_Observe_Failure_State
    Implements SMQueued

    '
    ' Internal states
    '
    Private Const TickDivider As Single = 0.05F
    Private CurrentTime As Time
    Private SMStarted As Boolean
    Protected Sender As Object

    Private WithEvents SimCore As OSimDeviceCore

End Class
End Namespace
