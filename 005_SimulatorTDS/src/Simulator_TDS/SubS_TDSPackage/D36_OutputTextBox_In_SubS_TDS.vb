' Simulation core for the D36 text box: the constructor registers one String input port named
' "inp", which D36.GetSimCore fetches by that name and casts to OInputPort(Of String).
Imports EULYNX_Profile.Controls.OutputTextBox
Imports SySimFWK


Namespace Simulator_TDS.SubS_TDSPackage
Public Class D36_OutputTextBox_In_SubS_TDS
Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Other As OSimDeviceCore = Nothing
        ' No partner lookup follows, so Bind ends after UnBind and makes no link to inp from this
        ' side.
        UnBind()
    End Sub

    Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        Me.SetStudioId("52b09c3a-290c-4f95-8555-b4a89ad2dad4")

        Dim aPort As Object = New InputPort_inp("inp", Me, CType(D, D36))
        aPort.SetStudioId("d2d8d5ce-77e7-445f-9302-095c65abba70")

    End Sub
    'Output devices have an input port

    Public Class InputPort_inp
        Inherits OInputPort(Of String)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As D36)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
