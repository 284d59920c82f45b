' Defines the simulator core for the status-update-completed button. It registers one PulsedOut
' port, outp, and Bind links it only to the HilfStatus_Update_Completed input of cores named
' Hilfe1.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class Status_Update_Compl_PulseButton_In_GenericFieldElementSubsystemNew
	Inherits OSimDeviceCore

	Public Overrides Sub Bind(ErrList As OErrorList)
Dim DestCore As OSimDeviceCore = Nothing
		' Existing links are dropped first so Bind can be repeated safely. If no Hilfe1 core
		' exists, nothing is bound; BindPort reports to ErrList.
		MyBase.UnBind()

            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.Hilfe1")
                BindPort(DestCore, "outp", "HilfStatus_Update_Completed", ErrList)
            Next

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        ' The control is passed before the name.
        MyBase.New(D, N)
        SetStudioId("3072f0d1-0a0c-4127-b81a-48017d329364")
        ' At run time D must be a Status_Update_Compl, the port constructor's owner type. The port
        ' is reached afterwards through the core by name.
        Dim outp As Object = New OutputPort_outp("outp", Me, D)
        outp.SetStudioId("03af1162-a272-4e23-af9e-558bbaeae5b9")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Status_Update_Compl)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
