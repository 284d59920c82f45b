' Seven close reasons, from NormalClose through ChecksumMismatch; NormalClose is zero.
Namespace Simulation_Package
Public Enum CloseReason

	NormalClose

	OtherVersionRequired

	Timeout

	ProtocolError

	FormalTelegramError

	ContentTelegramError

	ChecksumMismatch
End Enum
End Namespace
