Imports EULYNX_Profile.Controls.BoolSlider
Imports SySimFWK


Namespace Simulator_TDS.SubS_TDSPackage
Public Class D57_BoolSlider_In_SubS_TDS
Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Other As OSimDeviceCore = Nothing
        UnBind()
    End Sub

    Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("b5ef60b6-08b4-47e8-b16e-b8d2d9740c3b")

        ' Declared As Object, so SetStudioId is resolved only at run time. CType throws if D is
        ' not a D57. D57 later fetches this port by the name "outp".
        Dim aPort As Object = New OutputPort_outp("outp", Me, CType(D, D57))
        aPort.SetStudioId("faa12c22-2568-41c7-8325-665327864253")

    End Sub
    'Input devices have an output port
    'Depending on the control, the type of the port can change, e.g. OscillatorLamp uses BOOL

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As D57)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
