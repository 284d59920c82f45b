Namespace Simulation_Package
#Region "Enumerations"
Public Enum InputChannelState
  Switched_On
  Switched_Off
  Disturbed
End Enum

Public Enum OutputChannelControllableState
  Switched_On
  Switched_Off
  Flashing
End Enum

Public Enum OutputChannelDisturbanceState
  Not_Physically_Disturbed
  Physically_Disturbed
End Enum

Public Enum CloseReason
  NormalClose
  OtherVersionRequired
  Timeout
  ProtocolError
  FormalTelegramError
  ContentTelegramError
  ChecksumMismatch
End Enum

Public Enum ResetReason
  ProtocolError
  FormalTelegramError
  ContentTelegramError
End Enum

#End Region
End Namespace
