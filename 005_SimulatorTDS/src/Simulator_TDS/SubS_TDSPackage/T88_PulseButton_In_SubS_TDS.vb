' Wraps a pulse button control as a simulator device core with one output port, outp, carrying
' PulsedOut values. The constructor creates that port, and Bind later links it to ports on the
' SubS_TDS cores F1, F6 and F7.
Option Explicit On
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
    Public Class T88_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Overrides Sub Bind(ErrList As OErrorList)

            Dim NewConsumer As OSimDeviceCore = Nothing
            ' Bindings are cleared before any BindPort call, so each Bind starts from an unbound
            ' core.
            MyBase.UnBind()

            ' Every core returned under a name gets its own link. F1 and F6 both feed
            ' T37in_Wheel_In, while F7 feeds T88in_In_Not_Permitted_Wheel.
            For Each NewConsumer In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1")
                BindPort(NewConsumer, "outp", "T37in_Wheel_In", ErrList)
            Next NewConsumer

            For Each NewConsumer In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F6")
                BindPort(NewConsumer, "outp", "T37in_Wheel_In", ErrList)
            Next NewConsumer

            For Each NewConsumer In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F7")
                BindPort(NewConsumer, "outp", "T88in_In_Not_Permitted_Wheel", ErrList)
            Next NewConsumer


        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(CType(D, OISimDevice), N)
            SetStudioId("8f56640c-6511-4b79-8bfc-a1880fb293b9")
            ' D is passed to the base as OISimDevice and cast to T88 as the port owner, so a D of
            ' another type fails here.
            Dim OutPorts = New OutputPort_outp("outp", Me, CType(D, T88))
            OutPorts.SetStudioId("4602f8ab-4138-43bc-b6a9-0b51bf2ae1fc")
        End Sub
        Public Class OutputPort_outp
            Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As T88)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class
End Namespace
