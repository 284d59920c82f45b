' Device core that holds one String input port named inp; its Bind only clears existing links and
' creates none.
Option Explicit On
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile.Controls
Imports EULYNX_Profile.Controls.OutputTextBox

Namespace Simulator_TDS.SubS_TDSPackage

Public Class Gen_d52_OutputTextBox_In_SubS_TDS
	Inherits OSimDeviceCore

	Public Sub New(N As String, D As OutputTextBox)
		MyBase.New(D, N)
		SetStudioId("9639b6d7-6b4b-4bf7-bc22-50120315a8be")
		' The OutputTextBox given is converted to Gen_d52 for the port owner, so it must be one at
		' run time.
		Call CObj(New InputPort_inp("inp", Me, D)).SetStudioId("4ce05cbb-3ef9-4516-91a4-77d626b02086")
    End Sub

	Public Overrides Sub Bind(ErrList As OErrorList)
		UnBind
	End Sub

    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of String)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_d52)
            MyBase.New(N, Core, PortOwner)
        End Sub
	End Class
End Class
End Namespace
