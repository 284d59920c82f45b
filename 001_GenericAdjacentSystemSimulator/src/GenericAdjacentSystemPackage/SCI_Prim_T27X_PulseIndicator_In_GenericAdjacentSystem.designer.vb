Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls

Namespace GenericAdjacentSystemPackage
Public Class SCI_Prim_T27X_PulseIndicator_In_GenericAdjacentSystem
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        UnBind()
    End Sub

    Public Sub New(ByVal N As String, ByVal D As PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        SetStudioId("76d585bb-922b-4f32-8155-4f0790d8c644")
        Dim newinp As Object = New InputPort_inp("inp", Me, D)
        newinp.SetStudioId("ffb5b495-4008-42f6-928d-923a598bfb4c")
    End Sub
    Public Class InputPort_inp
        Inherits OInputPort(Of PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_Prim_T27X)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
