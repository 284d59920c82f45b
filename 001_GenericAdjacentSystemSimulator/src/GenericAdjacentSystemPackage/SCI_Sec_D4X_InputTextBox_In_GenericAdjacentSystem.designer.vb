Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls

Namespace GenericAdjacentSystemPackage
Public Class SCI_Sec_D4X_InputTextBox_In_GenericAdjacentSystem
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        UnBind()
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Sec")
            BindPort(DestCore, "outp", "D4in_Con_Checksum_Data", ErrList)
        Next
    End Sub

    Public Sub New(ByVal N As String, ByVal D As InputTextBox.InputTextBox)
        MyBase.New(D, N)
        SetStudioId("ee1fcbed-09f7-49fc-bec4-cef4d080008c")
        Dim newoutp As Object = New OutputPort_outp("outp", Me, D)
        newoutp.SetStudioId("b6f4a6d2-295c-42d9-a319-c2862c586554")
    End Sub
    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_Sec_D4X)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
