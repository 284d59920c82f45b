' Device core that registers a single String input port named inp for its owning text box.
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class d75_OutputTextBox_In_SubS_TDS
	Inherits SySimFWK.OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
		MyBase.UnBind()
	End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
		MyBase.New(D, N)
        SetStudioId("a179b8a8-2948-4f71-9375-36d4b713b9fe")
        ' D must be a d75 at run time, because the port constructor narrows it to that type.
        Call CObj(New InputPort_inp("inp", Me, D)).SetStudioId("9a79302f-02d5-4fdd-b553-f42bdf159fc9")
    End Sub

    Public Class InputPort_inp
		Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As d75)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
