' Defines the simulator core for the established pulse button. It creates a PulsedOut port named
' outp, and Bind connects it to the T5in_SCP_Connection_Established input on every core named
' SCI_Prim_Neu or SCI_Sec_NEU.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class SCP_established_PulseButton_In_GenericFieldElementSubsystemNew
	Inherits OSimDeviceCore

	Public Overrides Sub Bind(ErrList As OErrorList)
Dim DestCore As OSimDeviceCore = Nothing
		' Unbinding first means a repeated Bind replaces links rather than adding duplicates. A
		' target name with no cores yields no connection, and binding problems go to ErrList.
		MyBase.UnBind()

            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Prim_Neu")
                BindPort(DestCore, "outp", "T5in_SCP_Connection_Established", ErrList)
            Next

            For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Sec_NEU")
                BindPort(DestCore, "outp", "T5in_SCP_Connection_Established", ErrList)
            Next

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        ' Argument order is the control, then the name.
        MyBase.New(D, N)
        SetStudioId("25fe02d7-a94e-4b23-8d29-02b20c7895ad")
        ' D has to be an SCP_established at run time to fit the port constructor. The core later
        ' returns this port by the name outp.
        Dim outp As Object = New OutputPort_outp("outp", Me, D)
        outp.SetStudioId("3c76b0bc-d4a8-4495-bf9a-237664f75b83")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCP_established)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
