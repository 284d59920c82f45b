' Device core that registers a single Int32 input port named inp for its owning integer box.
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class d77_OutputIntegerBox_In_SubS_TDS
	Inherits SySimFWK.OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
		MyBase.UnBind()
	End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputIntegerBox.OutputIntegerBox)
		MyBase.New(D, N)
        SetStudioId("612ce0ec-cd94-412d-8a47-c1e688fb7973")
        ' D must be a d77 at run time, since the port constructor narrows it to that type; CObj
        ' makes the SetStudioId call late-bound.
        Call CObj(New InputPort_inp("inp", Me, D)).SetStudioId("9c19e470-e98d-43d8-aec0-9a0076568a18")
    End Sub

    Public Class InputPort_inp
		Inherits OInputPort(Of Int32)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As d77)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
