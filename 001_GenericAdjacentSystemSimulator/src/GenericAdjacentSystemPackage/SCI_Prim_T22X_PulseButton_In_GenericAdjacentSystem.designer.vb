Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls

Namespace GenericAdjacentSystemPackage
Partial Public Class SCI_Prim_T22X_PulseButton_In_GenericAdjacentSystem
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        UnBind()
    End Sub

    Public Sub New(ByVal N As String, ByVal D As PulseButton.PulseButton)
        MyBase.New(D, N)
        SetStudioId("b75076d3-26b3-41a8-8c44-958a6b758b66")
        Dim newoutp As New OutputPort_outp("outp", Me, D)
        newoutp.SetStudioId("278da5fc-57a2-4841-9cf8-9e836f6291bf")
    End Sub
    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_Prim_T22X)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
