' Wraps a pulse indicator control as a simulator device core with a single input port, inp, of
' PulsedIn values. Bind clears existing bindings without creating new ones.
Option Explicit On
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
    Public Class t82_PulseIndicator_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim NewConsumer As OSimDeviceCore = Nothing
            MyBase.UnBind()

        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
            MyBase.New(CType(D, OISimDevice), N)
            SetStudioId("7bb2aa81-ad63-4f39-b137-50e83b2e17d2")
            ' The port owner is the same D given to the base constructor, cast to t82. A D that is
            ' not a t82 fails at this cast.
            Dim InPorts = New InputPort_inp("inp", Me, CType(D, t82))
            InPorts.SetStudioId("eddcc361-0773-4b03-9092-bd87be759238")
        End Sub
        Public Class InputPort_inp
            Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As t82)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class
End Namespace
