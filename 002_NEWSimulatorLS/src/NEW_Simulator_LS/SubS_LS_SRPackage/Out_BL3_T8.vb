' Drives the step machine of Out_BL3_T8 from simulation core events. Simulation start initializes
' it, each time advance queues a step at the new time, and simulation end terminates it.
Imports System.TimeSpan
Imports System.Net.Sockets
Imports EULYNX_Profile
Imports EULYNX_Profile.Data_Types
Imports SMSupport
Imports SySimFWK

Namespace NEW_Simulator_LS.SubS_LS_SRPackage
Partial Public Class Out_BL3_T8
#Region "Methods"
  Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
    ' Each advance queues one step at time Tm together with a newly created Duration.
    SMQueueStep(Tm, New SMSupport.Duration())

  End Sub

  Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
    'this is the right place to iniitialize step machine of the properties
    SMGInitialize(False)
  End Sub

  Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
    SMGTerminate()
  End Sub

#End Region

End Class
End Namespace
