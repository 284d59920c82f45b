Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls

Namespace GenericAdjacentSystemPackage
Public Class SCI_Prim_T25X_PulseButton_In_GenericAdjacentSystem
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        UnBind()
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Prim")
            BindPort(DestCore, "outp", "T25in_Sec_Status_Report_Complete", ErrList)
        Next
    End Sub

    Public Sub New(ByVal N As String, ByVal D As PulseButton.PulseButton)
        MyBase.New(D, N)
        SetStudioId("93b41b77-5aa6-480b-b58b-63856e6ddd74")
        Dim newoutp As Object = New OutputPort_outp("outp", Me, D)
        newoutp.SetStudioId("c2373300-b297-437c-a681-1380e5c4f772")
    End Sub
    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_Prim_T25X)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
