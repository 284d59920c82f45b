' Copied from 009_SimulatorIO/src/Simulation_Package/Proxy_Definition.Designer.vb: the channel states the message classes carry.
Namespace Simulation_Package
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
End Namespace
