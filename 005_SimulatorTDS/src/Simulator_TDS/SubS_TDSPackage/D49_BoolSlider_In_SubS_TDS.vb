' Simulation core for the D49 slider: the constructor adds a single Boolean output port "outp",
' which Bind connects to "D49in_Power_Monitoring_Failure" on cores named "SubS_TDS.F11".
Imports EULYNX_Profile.Controls.BoolSlider
Imports SySimFWK


Namespace Simulator_TDS.SubS_TDSPackage
Public Class D49_BoolSlider_In_SubS_TDS
Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Other As OSimDeviceCore = Nothing
        UnBind()
        ' An empty result leaves the port unbound; with several matches BindPort runs once per
        ' match, reporting problems into ErrList.
        For Each F11 As OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F11")
            Other = F11
            BindPort(Other,"outp","D49in_Power_Monitoring_Failure",ErrList)
        Next
    End Sub

    Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("c83b8bb8-8f0b-4f70-b109-6148372ac59f")

        ' D49.GetSimCore finds this port by the name "outp" and casts it to OOutputPort(Of
        ' Boolean), so the name and type here must stay in step with that code.
        Dim aPort As Object = New OutputPort_outp("outp", Me, CType(D, D49))
        aPort.SetStudioId("676062f4-15d6-4b1b-86ba-6b73775844b9")

    End Sub
    'Input devices have an output port
    'Depending on the control, the type of the port can change, e.g. OscillatorLamp uses BOOL

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As D49)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
