' Defines the simulator core behind the disconnected pulse button. Its constructor registers one
' PulsedOut output port named outp. Bind wires that port to the T10in_SCP_Connection_Terminated
' input of every core registered as SCI_Prim_Neu or SCI_Sec_NEU.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class SCP_disconnected_PulseButton_In_GenericFieldElementSubsystemNew
	Inherits OSimDeviceCore

	Public Overrides Sub Bind(ErrList As OErrorList)
Dim DestCore As OSimDeviceCore = Nothing
		' Earlier links are cleared first so Bind can run again without doubling connections. A
		' name with no registered cores adds no link, and BindPort receives ErrList for its
		' problems.
		MyBase.UnBind()

            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Prim_Neu")
                BindPort(DestCore, "outp", "T10in_SCP_Connection_Terminated", ErrList)
            Next

            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Sec_NEU")
                BindPort(DestCore, "outp", "T10in_SCP_Connection_Terminated", ErrList)
            Next
    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
		' The base constructor takes the control first and the name second.
		MyBase.New(D, N)
        SetStudioId("7a68e60b-0db7-421e-9ebb-9a9f93a687b2")
        ' At run time D must be an SCP_disconnected, because the port's constructor takes that
        ' type. The port is not kept here and is fetched later from the core by its name.
        Dim outp As Object = New OutputPort_outp("outp", Me, D)
        outp.SetStudioId("a621874f-07d8-4927-9029-9458f2a22d45")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCP_disconnected)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
