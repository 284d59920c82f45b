' Simulation core for the D50n slider: the constructor builds one Boolean output port "outp", and
' Bind ties it to "D50in_Con_POM_used" on each core named "SubS_TDS.F11".
Imports EULYNX_Profile.Controls.BoolSlider
Imports SySimFWK


Namespace Simulator_TDS.SubS_TDSPackage
Public Class D50n_BoolSlider_In_SubS_TDS
Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Other As OSimDeviceCore = Nothing
        UnBind()
        ' With no matching core the loop body never runs and nothing is bound; every match found
        ' gets its own BindPort call, with errors sent to ErrList.
        For Each F11 As OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F11")
            Other = F11
            BindPort(Other,"outp","D50in_Con_POM_used",ErrList)
        Next
    End Sub

    Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("a968b146-e61f-4c6f-8b4b-eb78bc52a569")

        ' The name "outp" and the Boolean type must agree with the lookup and cast in
        ' D50n.GetSimCore, otherwise that cast fails.
        Dim aPort As Object = New OutputPort_outp("outp", Me, CType(D, D50n))
        aPort.SetStudioId("86ba3b37-094c-4c88-ab9b-ac02e9805087")

    End Sub
    'Input devices have an output port
    'Depending on the control, the type of the port can change, e.g. OscillatorLamp uses BOOL

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As D50n)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
