' Lists two values: MonitoringParameterSet1 and MonitoringParameterSet2.
Namespace Simulation_Package
Public Enum ChangendMonitoringStatus

	MonitoringParameterSet1

	MonitoringParameterSet2
End Enum
End Namespace
