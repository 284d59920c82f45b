' Wraps a pulse indicator control as a simulator device core exposing one PulsedIn input port
' named inp. Bind only unbinds and makes no links.
Option Explicit On
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
    Public Class t83_PulseIndicator_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim NewConsumer As OSimDeviceCore = Nothing
            MyBase.UnBind()

        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
            MyBase.New(CType(D, OISimDevice), N)
            SetStudioId("168391db-b0a1-43e6-94a1-83f9ddcd89da")
            ' The same D object is cast to OISimDevice for the base and to t83 for the port owner,
            ' so a D of another type fails here.
            Dim InPorts = New InputPort_inp("inp", Me, CType(D, t83))
            InPorts.SetStudioId("e84bcf5e-caa3-4b62-8715-a19ecd182048")
        End Sub
        Public Class InputPort_inp
            Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As t83)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class

    End Class
End Namespace
