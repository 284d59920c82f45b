' Device core that registers a single String input port named inp for its owning text box.
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class d80_OutputTextBox_In_SubS_TDS
	Inherits SySimFWK.OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
		MyBase.UnBind()
	End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
		MyBase.New(D, N)
        SetStudioId("2e90ae47-0bb1-455c-83c5-5e8d7c5f8b68")
        ' D must be a d80 at run time, because the port constructor narrows it to that type.
        Call CObj(New InputPort_inp("inp", Me, D)).SetStudioId("67ec59ea-3a78-4a77-bdb7-604186359136")
    End Sub

    Public Class InputPort_inp
		Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As d80)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
