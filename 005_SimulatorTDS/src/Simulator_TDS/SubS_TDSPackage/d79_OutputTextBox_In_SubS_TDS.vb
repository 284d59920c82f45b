' Device core that registers a single String input port named inp for its owning text box.
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class d79_OutputTextBox_In_SubS_TDS
	Inherits SySimFWK.OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
		MyBase.UnBind()
	End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
		MyBase.New(D, N)
        SetStudioId("32b60025-7580-4912-8e72-5820d85008f3")
        ' D must be a d79 at run time, because the port constructor narrows it to that type.
        Call CObj(New InputPort_inp("inp", Me, D)).SetStudioId("5b6dea50-d3f8-4fa1-bf86-00712973d48c")
    End Sub

    Public Class InputPort_inp
		Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As d79)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
