' Two values: whether or not there is an obstacle in the conflict area.
Namespace Simulation_Package
Public Enum ObstacleDetectionStatusState

	NoObstacleInTheConflictArea

	ObstacleInTheConflictArea
End Enum
End Namespace
