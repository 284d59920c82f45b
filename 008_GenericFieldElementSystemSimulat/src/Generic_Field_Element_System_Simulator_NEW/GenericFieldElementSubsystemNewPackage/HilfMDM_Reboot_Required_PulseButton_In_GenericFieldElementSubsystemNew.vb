' Simulation core behind the reboot-required pulse button. Its constructor registers one PulsedOut
' output port named "outp". Bind connects that port to the "HilfMDM_Reboot_Required" input of
' every core named "GenericFieldElementSubsystemNew.Hilfe1", which is the name Hilfe1.GetSimCore
' gives its core.
Imports System.Drawing.Design
Imports System.Windows.Forms

Imports SMSupport
Imports SySimFWK
Imports Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.PulseButton

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class HilfMDM_Reboot_Required_PulseButton_In_GenericFieldElementSubsystemNew
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing

        UnBind

        ' BindPort is called once per matching core. With no match, outp stays unconnected. With
        ' several matches, outp is bound to each one.
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.Hilfe1")
            BindPort(DestCore, "outp", "HilfMDM_Reboot_Required", ErrList)
        Next
    End Sub

    Public Class OutputPort_outp : Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As HilfMDM_Reboot_Required)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        SetStudioId("4f8adcdb-c930-42f9-92d9-3d0331cd9361")

        ' Create and Add all the ports to the parent DeviceInstance

        Dim OutPort As Object
        ' OutPort is declared Object, so SetStudioId is called late-bound on the new port.
        OutPort = New OutputPort_outp("outp", Me, D) : OutPort.SetStudioId("525a98d2-2a00-4abe-a42c-a53d470085ae")
    End Sub

End Class


End Namespace
