' Device core for the primary status-report pulse button. It owns a single PulsedOut output port
' "outp", created in the constructor. Bind links that port to every core named
' GenericAdjacentSystem.Help1, using the name T2in_Prim_Status_Report_Completed.
Namespace GenericAdjacentSystemPackage
Public Class T2in_Prim_Status_Report_Completed_PulseButton_In_GenericAdjacentSystem
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim Core As SySimFWK.OSimDeviceCore

#Region "V"
#End Region
        MyBase.UnBind()

        ' A missing Help1 core leaves the port unbound without error here, and each match gets its
        ' own BindPort call sharing the same ErrList.
        For Each Core In MyBase.GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.Help1")
            MyBase.BindPort(Core, "outp", "T2in_Prim_Status_Report_Completed", ErrList)
        Next

#Region "E"
#End Region
    End Sub
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("b8a7a35e-b21d-4d06-9142-141cf67441fc")
        Dim Portoutp As Object = New OutputPort_outp("outp", Me, CType(D, T2in_Prim_Status_Report_Completed))
        Portoutp.SetStudioId("51298245-ad7c-4d1f-9fe9-a08e1c09f7dd")
    End Sub
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As T2in_Prim_Status_Report_Completed)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
