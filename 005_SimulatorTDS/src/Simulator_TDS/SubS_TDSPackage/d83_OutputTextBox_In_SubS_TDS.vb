' Device core that registers a single String input port named inp for its owning text box.
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class d83_OutputTextBox_In_SubS_TDS
	Inherits SySimFWK.OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
		MyBase.UnBind()
	End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
		MyBase.New(D, N)
        SetStudioId("e38b3914-86b1-4a20-836c-dbacee2fa74a")
        ' D must be a d83 at run time, because the port constructor narrows it to that type.
        Call CObj(New InputPort_inp("inp", Me, D)).SetStudioId("62ab71dd-25e1-4c25-9bb5-821e8123185a")
    End Sub

    Public Class InputPort_inp
		Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As d83)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
