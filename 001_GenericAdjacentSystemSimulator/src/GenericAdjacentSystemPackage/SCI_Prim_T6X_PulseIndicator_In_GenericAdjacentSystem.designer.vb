Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls

Namespace GenericAdjacentSystemPackage
Public Class SCI_Prim_T6X_PulseIndicator_In_GenericAdjacentSystem
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        UnBind()
    End Sub

    Public Sub New(ByVal N As String, ByVal D As PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        SetStudioId("73f11219-afe2-4de8-86fe-03eb57ff6c77")
        Dim newinp As Object = New InputPort_inp("inp", Me, D)
        newinp.SetStudioId("6d964bee-09cf-4176-b3bf-a73440e27fe2")
    End Sub
    Public Class InputPort_inp
        Inherits OInputPort(Of PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_Prim_T6X)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
