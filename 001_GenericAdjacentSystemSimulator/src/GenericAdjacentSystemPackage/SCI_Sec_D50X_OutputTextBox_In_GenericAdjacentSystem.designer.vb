Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls

Namespace GenericAdjacentSystemPackage
Public Class SCI_Sec_D50X_OutputTextBox_In_GenericAdjacentSystem
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        UnBind()
    End Sub

    Public Sub New(ByVal N As String, ByVal D As OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        SetStudioId("ed0c8ce8-7844-4967-b5cd-077a4ca91c12")
        Dim newinp As Object = New InputPort_inp("inp", Me, D)
        newinp.SetStudioId("505a5e51-85bb-453c-ba2c-10dae96f282a")
    End Sub
    Public Class InputPort_inp
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_Sec_D50X)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
