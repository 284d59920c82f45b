' Simulation core for the D55 integer box: the constructor creates one Integer output port "outp",
' and Bind links it to "D55in_Con_t_TDP_Delay" on every core named "SubS_TDS.F13".
Imports EULYNX_Profile.Controls.InputIntegerBox
Imports SySimFWK


Namespace Simulator_TDS.SubS_TDSPackage
Public Class D55_InputIntegerBox_In_SubS_TDS
Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Other As OSimDeviceCore = Nothing
        UnBind()
        ' Other only carries the loop variable into BindPort; zero matches bind nothing, and two
        ' matches give two bindings, with errors added to ErrList.
        For Each F13 As OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F13")
            Other = F13
            BindPort(Other,"outp","D55in_Con_t_TDP_Delay",ErrList)
        Next
    End Sub

    Sub New(N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)
        Me.SetStudioId("5d5ed943-990f-4223-8eba-9f81a03a6481")

        ' D55.GetSimCore casts the port it finds under "outp" to OOutputPort(Of Integer), so
        ' changing the name or type here without changing that code breaks the cast.
        Dim aPort As Object = New OutputPort_outp("outp", Me, CType(D, D55))
        aPort.SetStudioId("661739b1-7632-4beb-a595-e81facb46e19")

    End Sub
    'Input devices have an output port
    'Depending on the control, the type of the port can change, e.g. OscillatorLamp uses BOOL

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As D55)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
