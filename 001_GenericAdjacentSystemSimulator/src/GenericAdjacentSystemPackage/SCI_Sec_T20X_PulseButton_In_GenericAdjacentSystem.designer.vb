Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls

Namespace GenericAdjacentSystemPackage
Public Class SCI_Sec_T20X_PulseButton_In_GenericAdjacentSystem
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        UnBind()
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Sec")
            BindPort(DestCore, "outp", "T20in_Protocol_Error", ErrList)
        Next
    End Sub

    Public Sub New(ByVal N As String, ByVal D As PulseButton.PulseButton)
        MyBase.New(D, N)
        SetStudioId("7148267a-dc4a-42bd-9cd1-6a0601f2cb8f")
        Dim newoutp As Object = New OutputPort_outp("outp", Me, D)
        newoutp.SetStudioId("76503d8b-2b74-417f-ac0a-203f33d417e1")
    End Sub
    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_Sec_T20X)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
