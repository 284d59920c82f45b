' Simulation core for the D56 slider: the constructor makes one Boolean output port "outp", and
' Bind connects it to "D56in_Con_TDP_Without_Direction" on cores named "SubS_TDS.F13".
Imports EULYNX_Profile.Controls.BoolSlider
Imports SySimFWK


Namespace Simulator_TDS.SubS_TDSPackage
Public Class D56_BoolSlider_In_SubS_TDS
Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Other As OSimDeviceCore = Nothing
        UnBind()
        ' Each core returned under this name is bound separately; if none is found the port stays
        ' unbound, and errors collect in ErrList.
        For Each F13 As OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F13")
            Other = F13
            BindPort(Other,"outp","D56in_Con_TDP_Without_Direction",ErrList)
        Next
    End Sub

    Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("5e9c5c4a-2c90-42e0-8367-c231a60280a4")

        ' This port must keep the name "outp" and the Boolean type, because D56.GetSimCore looks
        ' it up by that name and casts it to OOutputPort(Of Boolean).
        Dim aPort As Object = New OutputPort_outp("outp", Me, CType(D, D56))
        aPort.SetStudioId("d8e436df-83ec-481c-be6b-47b8fd06db5c")

    End Sub
    'Input devices have an output port
    'Depending on the control, the type of the port can change, e.g. OscillatorLamp uses BOOL

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As D56)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
