' Three reset reasons: protocol, formal telegram or content telegram error.
Namespace Simulation_Package
Public Enum ResetReason

	ProtocolError

	FormalTelegramError

	ContentTelegramError
End Enum
End Namespace
