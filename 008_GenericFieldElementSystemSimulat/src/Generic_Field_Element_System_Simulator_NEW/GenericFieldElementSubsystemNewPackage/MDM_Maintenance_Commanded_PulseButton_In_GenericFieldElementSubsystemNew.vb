Imports System.Drawing.Design
Imports System.Windows.Forms

Imports SMSupport
Imports SySimFWK
Imports Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.PulseButton

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
''' <summary>
''' Simulation core behind the maintenance-commanded pulse button. Its constructor registers one
''' PulsedOut output port named "outp". Bind connects that port to the
''' "HilfMDM_Maintenance_Commanded" input of every core named
''' "GenericFieldElementSubsystemNew.Hilfe1".
''' </summary>
Public Class MDM_Maintenance_Commanded_PulseButton_In_GenericFieldElementSubsystemNew
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing

        UnBind

        ' BindPort is called once per matching core. With no match, outp stays unconnected. With
        ' several matches, outp is bound to each one.
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.Hilfe1")
            BindPort(DestCore, "outp", "HilfMDM_Maintenance_Commanded", ErrList)
        Next
    End Sub

    Public Class OutputPort_outp : Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As MDM_Maintenance_Commanded)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        SetStudioId("c60baab7-a1b1-42da-be31-dd38f5140a88")

        ' Create and Add all the ports to the parent DeviceInstance

        Dim OutPort As Object
        ' OutPort is declared Object, so SetStudioId is called late-bound on the new port.
        OutPort = New OutputPort_outp("outp", Me, D) : OutPort.SetStudioId("000849e2-2e96-4ad9-be36-519231f12fc4")
    End Sub

End Class


End Namespace
