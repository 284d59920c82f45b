' Device core that registers a single String input port named inp for its owning text box.
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class d82_OutputTextBox_In_SubS_TDS
	Inherits SySimFWK.OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
		MyBase.UnBind()
	End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
		MyBase.New(D, N)
        SetStudioId("c1075619-3ba2-431e-b723-8b3ee3420e65")
        ' D must be a d82 at run time, because the port constructor narrows it to that type.
        Call CObj(New InputPort_inp("inp", Me, D)).SetStudioId("6202299d-153d-4d6e-b337-5b114747de0d")
    End Sub

    Public Class InputPort_inp
		Inherits OInputPort(Of String)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As d82)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
