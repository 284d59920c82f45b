Imports System.Drawing.Design
Imports System.Windows.Forms

Imports SMSupport
Imports SySimFWK
Imports Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.BoolSlider

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
''' <summary>
''' Simulation core behind the boolean slider. Its constructor registers one Boolean output port
''' named "outp". Bind connects that port to the "D39in_Con_Last_PDI_Version" input of every core
''' named "GenericFieldElementSubsystemNew.SCI_Prim_Neu". Note that the remote port name drops the
''' "Prim" prefix used in this class name.
''' </summary>
Public Class PrimD39in_Con_Last_PDI_Version_BoolSlider_In_GenericFieldElementSubsystemNew
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing

        UnBind

        ' BindPort is called once per matching core. With no match, outp stays unconnected. With
        ' several matches, outp is bound to each one.
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Prim_Neu")
            BindPort(DestCore, "outp", "D39in_Con_Last_PDI_Version", ErrList)
        Next
    End Sub

    Public Class OutputPort_outp : Inherits SySimFWK.OOutputPort(Of Boolean)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As PrimD39in_Con_Last_PDI_Version)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        SetStudioId("3918ee2f-f9d6-4a99-8150-c8a46b539d54")

        ' Create and Add all the ports to the parent DeviceInstance

        Dim OutPort As Object
        ' OutPort is declared Object, so SetStudioId is called late-bound on the new port.
        OutPort = New OutputPort_outp("outp", Me, D) : OutPort.SetStudioId("4a30dd20-f841-4ac6-b449-9fd12edfd8cb")
    End Sub

End Class


End Namespace
