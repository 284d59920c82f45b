' Device core that registers a single Boolean input port named inp for its owning indicator.
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class d76_BoolIndicator_In_SubS_TDS
	Inherits SySimFWK.OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
		MyBase.UnBind()
	End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolIndicator.BoolIndicator)
		MyBase.New(D, N)
        SetStudioId("a179b8a8-2948-4f71-9375-36d4b713b9fe")
        ' D must be a d76 at run time, because the port constructor narrows it to that type.
        Call CObj(New InputPort_inp("inp", Me, D)).SetStudioId("a49bd244-dac5-4cfc-8648-39ae1e46f4bb")
    End Sub

    Public Class InputPort_inp
		Inherits OInputPort(Of Boolean)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As d76)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
