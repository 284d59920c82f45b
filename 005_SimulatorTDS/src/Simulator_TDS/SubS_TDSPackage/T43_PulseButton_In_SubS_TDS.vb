' Simulation core for pulse button T43. Its constructor adds the PulsedOut output port outp, owned
' by the T43 control. Bind links outp to input T38in_Wheel_Out on every core named SubS_TDS.F1 or
' SubS_TDS.F6, and to T43in_Out_Not_Permitted_Wheel on cores named SubS_TDS.F7.
Imports EULYNX_Profile
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
    Public Class T43_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Class OutputPort_outp
            Inherits OOutputPort(Of Data_Types.PulsedOut)

            Sub New(N As String, Core As OSimDeviceCore, PortOwner As T43)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class



        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim BoundSimCore As OSimDeviceCore = Nothing
            ' Happens before any link is made. Each name may match zero, one or several cores, and
            ' each match gets its own BindPort call.
            UnBind()
            For Each BoundSimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1")
                Me.BindPort(BoundSimCore, "outp", "T38in_Wheel_Out", ErrList)
            Next
            For Each BoundSimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F6")
                Me.BindPort(BoundSimCore, "outp", "T38in_Wheel_Out", ErrList)
            Next
            For Each BoundSimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F7")
                Me.BindPort(BoundSimCore, "outp", "T43in_Out_Not_Permitted_Wheel", ErrList)
            Next
        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)

            MyBase.New(D, N)
            SetStudioId("83516127-851c-435d-8929-ad147fbff396")
            ' D must be a T43 at run time for the owner conversion to succeed. SetStudioId on the
            ' Object-typed Port is late bound.
            Dim Port As Object = New OutputPort_outp("outp", Me, D)
            Port.SetStudioId("c25b3a72-47d5-46cb-b8cc-6baaacb15ce1")
        End Sub

    End Class
End Namespace
