' Simulation core for pulse button T39. Its constructor adds the outp output port, typed PulsedOut
' and owned by the T39 control. Bind links that port to input T39in_Undefined_Pattern on every
' core named SubS_TDS.F1, SubS_TDS.F6 or SubS_TDS.F7.
Imports EULYNX_Profile
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
    Public Class T39_PulseButton_In_SubS_TDS
        Inherits OSimDeviceCore

        Public Class OutputPort_outp
            Inherits OOutputPort(Of Data_Types.PulsedOut)

            Sub New(N As String, Core As OSimDeviceCore, PortOwner As T39)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class



        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim BoundSimCore As OSimDeviceCore = Nothing
            ' Precedes all linking. A name that matches no core skips its loop, and a name that
            ' matches several cores links each of them.
            UnBind()
            For Each BoundSimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1")
                Me.BindPort(BoundSimCore, "outp", "T39in_Undefined_Pattern", ErrList)
            Next
            For Each BoundSimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F6")
                Me.BindPort(BoundSimCore, "outp", "T39in_Undefined_Pattern", ErrList)
            Next
            For Each BoundSimCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F7")
                Me.BindPort(BoundSimCore, "outp", "T39in_Undefined_Pattern", ErrList)
            Next
        End Sub

        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)

            MyBase.New(D, N)
            SetStudioId("c13d260e-a487-48f8-bcc2-6f61a395b490")
            ' The owner argument needs D to be a T39 at run time. Because Port is an Object, the
            ' SetStudioId call is late bound.
            Dim Port As Object = New OutputPort_outp("outp", Me, D)
            Port.SetStudioId("b13063bf-7300-4677-93a3-3981279770d7")
        End Sub

    End Class
End Namespace
