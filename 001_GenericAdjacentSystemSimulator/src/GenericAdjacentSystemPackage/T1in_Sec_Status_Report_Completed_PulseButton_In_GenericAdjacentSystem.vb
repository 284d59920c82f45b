' Device core for the secondary status-report pulse button. The constructor creates one PulsedOut
' output port "outp", and Bind connects that port to cores named GenericAdjacentSystem.Help1 under
' the name T1in_Sec_Status_Report_Completed.
Namespace GenericAdjacentSystemPackage
Public Class T1in_Sec_Status_Report_Completed_PulseButton_In_GenericAdjacentSystem
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim Core As SySimFWK.OSimDeviceCore

#Region "V"
#End Region
        MyBase.UnBind()

        ' If no core has that name, the loop runs zero times and the port stays unbound. If
        ' several match, the port is bound to each, and ErrList is passed to every BindPort call.
        For Each Core In MyBase.GetSimMaster.GetAllSimCoreNamed("GenericAdjacentSystem.Help1")
            MyBase.BindPort(Core, "outp", "T1in_Sec_Status_Report_Completed", ErrList)
        Next

#Region "E"
#End Region
    End Sub
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("2b725cd1-5ab9-43a9-8524-1b5c9162cbde")
        Dim Portoutp As Object = New OutputPort_outp("outp", Me, CType(D, T1in_Sec_Status_Report_Completed))
        Portoutp.SetStudioId("43e844be-7aeb-4acd-8744-33de9eee3e8f")
    End Sub
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As T1in_Sec_Status_Report_Completed)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
