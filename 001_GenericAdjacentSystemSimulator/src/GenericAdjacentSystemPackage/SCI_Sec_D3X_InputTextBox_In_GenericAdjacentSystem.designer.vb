Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls

Namespace GenericAdjacentSystemPackage
Public Class SCI_Sec_D3X_InputTextBox_In_GenericAdjacentSystem
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        UnBind()
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.Adj_Sec")
            BindPort(DestCore, "outp", "D3in_Con_PDI_Version", ErrList)
        Next
    End Sub

    Public Sub New(ByVal N As String, ByVal D As InputTextBox.InputTextBox)
        MyBase.New(D, N)
        SetStudioId("2b7d776e-6b62-41bb-a1a3-eb9ddb05e028")
        Dim newoutp As Object = New OutputPort_outp("outp", Me, D)
        newoutp.SetStudioId("123e77df-87ec-4f31-83d9-349ff8244d70")
    End Sub
    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_Sec_D3X)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
