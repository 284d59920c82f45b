''' <summary>
''' Defines a core for a BoolIndicator control that holds a single Boolean input port named inp;
''' Bind only unbinds and makes no links of its own.
''' </summary>
Public Class Stop_PM1_BoolIndicator_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)

        ' Leaves this core with no outgoing links, since it has no output ports to bind.
        MyBase.UnBind()

    End Sub 'Bind

    Sub New(N As String, D As EULYNX_Profile.Controls.BoolIndicator.BoolIndicator)
        MyBase.New(D, N)

        SetStudioId("7a7dcead-5cab-4410-8c58-ba165f037c3e")

        ' The name inp matches the destination port name that other Bind methods pass to BindPort.
        Dim InPort_inp As New InputPort_inp("inp", Me, D)
        InPort_inp.SetStudioId("294b324d-3d7e-41e3-930c-6abad83bc753")

    End Sub


    'Input port 'inp' of core Stop_PM1
    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of Boolean)
        Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Stop_PM1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
