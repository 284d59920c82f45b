' Test fixtures: string-valued input and output port types that pass a name and owning core to the
' framework base with Nothing as the third argument. Also a device whose core is created lazily
' and whose step and read-inputs handlers do nothing.
Imports SySimFWK

Namespace SySimTest
Public Class TStringInput
    Inherits SySimFWK.OInputPort(Of SySimFWK.OStringValue)

    Public Sub New(ByVal N As String, ByVal SD As SySimFWK.OSimDeviceCore)
        MyBase.New(N, SD, Nothing)
    End Sub

End Class

Public Class TStringOutput
    Inherits SySimFWK.OOutputPort(Of SySimFWK.OStringValue)

    Public Sub New(ByVal N As String, ByVal SD As SySimFWK.OSimDeviceCore)
        MyBase.New(N, SD, Nothing)
    End Sub

End Class

Public Class TTestSimDevice
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo


    End Sub

    Public Sub OnReadInputs(ByVal Ph As SySimFWK.OPhase) Handles SimCore.OnReadInputs


    End Sub

    Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New OSimDeviceCore(Me, "Test")
        End If
        Return SimCore
    End Function

End Class

''' <summary>
''' Adds nothing, inheriting the base device's core creation and empty handlers.
''' </summary>
Public Class TTestDerived
    Inherits TTestSimDevice

End Class
End Namespace
