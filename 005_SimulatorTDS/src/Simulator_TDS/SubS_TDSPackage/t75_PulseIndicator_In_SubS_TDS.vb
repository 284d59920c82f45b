' Wraps a pulse indicator control as a simulator device core with one input port, inp, receiving
' PulsedIn values. Its Bind only clears bindings and adds none.
Option Explicit On
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
    Public Class t75_PulseIndicator_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim NewConsumer As OSimDeviceCore = Nothing
            MyBase.UnBind()

        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
            MyBase.New(CType(D, OISimDevice), N)
            SetStudioId("3f99f3e8-77d7-4871-b645-222ccbccaffa")
            ' D serves both as the base core's device and, cast to t75, as the port owner, so a D
            ' of another type fails here.
            Dim InPorts = New InputPort_inp("inp", Me, CType(D, t75))
            InPorts.SetStudioId("5db655d4-402a-4971-ab85-c493231cb298")
        End Sub
        Public Class InputPort_inp
            Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As t75)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class
End Namespace
