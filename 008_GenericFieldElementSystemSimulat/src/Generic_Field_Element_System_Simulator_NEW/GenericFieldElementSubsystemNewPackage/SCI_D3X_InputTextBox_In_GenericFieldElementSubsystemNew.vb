' Builds the simulation core for a text-box control that feeds a string value into the subsystem.
' The constructor registers one string output port named "outp". Bind connects that port to the
' input port "D3in_Con_PDI_Version" of each core registered under the name that SCI_Sec_NEU's
' GetSimCore gives its own core.
Imports SySimFWK
Imports EULYNX_Profile
Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class SCI_D3X_InputTextBox_In_GenericFieldElementSubsystemNew
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        ' Runs before the loop so each Bind starts from an unbound core; if no core carries the
        ' name, the port stays unbound.
        UnBind()
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Sec_NEU")
            Me.BindPort(DestCore, "outp", "D3in_Con_PDI_Version", ErrList)
        Next
    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputTextBox.InputTextBox)
        MyBase.New(D, N)

        SetStudioId("ab24fd7b-1b3a-4a90-a662-74040b850ca1")


        Dim P As Object = New OutputPort_outp("outp", Me, D)
        P.SetStudioId("2516b1b4-bb79-4aad-a0d2-62388a2c60af")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_D3X)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class



End Class
End Namespace
