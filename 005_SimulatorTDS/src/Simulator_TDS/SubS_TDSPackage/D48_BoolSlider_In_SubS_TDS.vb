' Simulation core for the D48 slider: the constructor creates one Boolean output port "outp", and
' Bind links it to a port on each core named "SubS_TDS.F11".
Imports EULYNX_Profile.Controls.BoolSlider
Imports SySimFWK


Namespace Simulator_TDS.SubS_TDSPackage
Public Class D48_BoolSlider_In_SubS_TDS
Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Other As OSimDeviceCore = Nothing
        UnBind()
        ' If no core has this name, nothing is bound; if several do, each is bound in turn, with
        ' errors gathered in ErrList.
        For Each F11 As OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F11")
            Other = F11
            BindPort(Other,"outp","D48in_Occupancy_Detected",ErrList)
        Next
    End Sub

    Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("68801413-f360-440d-9520-ad8659e3d2a6")

        ' The name and Boolean type must match the GetOutPorts("outp") lookup and cast in
        ' D48.GetSimCore, or that cast fails.
        Dim aPort As Object = New OutputPort_outp("outp", Me, CType(D, D48))
        aPort.SetStudioId("93cbd75a-8b34-4196-9bd1-370e618dc429")

    End Sub
    'Input devices have an output port
    'Depending on the control, the type of the port can change, e.g. OscillatorLamp uses BOOL

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As D48)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
