' Wraps a pulse indicator control as a simulator device core that owns one input port, inp, taking
' PulsedIn values. Bind resets bindings and adds none.
Option Explicit On
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
    Public Class t84_PulseIndicator_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim NewConsumer As OSimDeviceCore = Nothing
            MyBase.UnBind()

        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
            MyBase.New(CType(D, OISimDevice), N)
            SetStudioId("0801852b-9d79-4c10-963f-b029d1d4b72a")
            ' The port owner is D cast to t84, the same object given to the base as OISimDevice. A
            ' mismatched D fails at this cast.
            Dim InPorts = New InputPort_inp("inp", Me, CType(D, t84))
            InPorts.SetStudioId("0d59e3bf-273d-4250-b6a1-deb2085d7921")
        End Sub
        Public Class InputPort_inp
            Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As t84)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class
End Namespace
