' Simulation core for pulse button T38. The constructor registers one output port, outp, which
' carries PulsedOut values and is owned by the T38 control. Bind later connects that port to named
' input ports on every core called SubS_TDS.F1, SubS_TDS.F6 or SubS_TDS.F7.
Imports EULYNX_Profile
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
    Public Class T38_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Class OutputPort_outp
            Inherits OOutputPort(Of Data_Types.PulsedOut)

            Sub New(N As String, Core As OSimDeviceCore, PortOwner As T38)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class



        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim BoundSimCore As OSimDeviceCore = Nothing
            ' Runs before any new BindPort call. Each name lookup below may yield several cores,
            ' each of which gets a link, or none, which leaves that loop empty.
            UnBind()
            For Each BoundSimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1")
                Me.BindPort(BoundSimCore, "outp", "T38in_Wheel_Out", ErrList)
            Next
            For Each BoundSimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F6")
                Me.BindPort(BoundSimCore, "outp", "T38in_Wheel_Out", ErrList)
            Next
            For Each BoundSimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F7")
                Me.BindPort(BoundSimCore, "outp", "T44in_Out_Permitted_Wheel", ErrList)
            Next
        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)

            MyBase.New(D, N)
            SetStudioId("2adbea15-833f-4606-bb94-2fb1215559b6")
            ' D is converted to T38 for the port owner, so it must be a T38 at run time. Port is
            ' typed Object, so SetStudioId is resolved late.
            Dim Port As Object = New OutputPort_outp("outp", Me, D)
            Port.SetStudioId("df2266ee-c7f9-4095-bdf3-593fbbc7a045")
        End Sub

    End Class
End Namespace
