' Ties a state machine to the simulation's lifecycle events. Start initializes it. Each time
' advance casts the time to SMSupport.Time and queues a step. End terminates it.
Imports SySimFWK
Imports VBSimLibs
Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Partial Public Class PrimS_SCI_T12X
    Implements OISimDevice
    Private LastScanTime As TimeSpan
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo

        ' The Duration is left at its default value, so only the target time describes this step.
        Dim Du As New SMSupport.Duration

        SMQueueStep(CType(Tm, SMSupport.Time), Du)
    End Sub
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' Called at simulation start, before any OnAdvanceTo step.
        SMGInitialize(False)
    End Sub
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class
End Namespace
