' Declares a contract for exposing a simulation core, and a two-value phase enumeration.
Namespace SySimFWK
Public Interface OISimDevice
    Function GetSimCore() As OSimDeviceCore
End Interface


Public Enum OPhase
    Pre = 0
    Post = 1
End Enum
End Namespace
