' Simulation core for the D58 integer box: the constructor adds one Integer output port "outp",
' which Bind links to "D58_Con_t_TDP_Undefined_Delay" on each core named "SubS_TDS.F13".
Imports EULYNX_Profile.Controls.InputIntegerBox
Imports SySimFWK


Namespace Simulator_TDS.SubS_TDSPackage
Public Class D58_InputIntegerBox_In_SubS_TDS
Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Other As OSimDeviceCore = Nothing
        UnBind()
        ' With no match nothing is bound; with several matches BindPort runs once for each of
        ' them, and any errors land in ErrList.
        For Each F13 As OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F13")
            Other = F13
            BindPort(Other,"outp","D58_Con_t_TDP_Undefined_Delay",ErrList)
        Next
    End Sub

    Sub New(N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)
        Me.SetStudioId("8026a5fb-b224-494d-8434-74241cee95e3")

        ' D58.GetSimCore fetches this port with GetOutPorts("outp") and casts it to OOutputPort(Of
        ' Integer), so its name and Integer type must match that code.
        Dim aPort As Object = New OutputPort_outp("outp", Me, CType(D, D58))
        aPort.SetStudioId("d23af56f-3550-4c28-98c6-b141d3447b01")

    End Sub
    'Input devices have an output port
    'Depending on the control, the type of the port can change, e.g. OscillatorLamp uses BOOL

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As D58)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
