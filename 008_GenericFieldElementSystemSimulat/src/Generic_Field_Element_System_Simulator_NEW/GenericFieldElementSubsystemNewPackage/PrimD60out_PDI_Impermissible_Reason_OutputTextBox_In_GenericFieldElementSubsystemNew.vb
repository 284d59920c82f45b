' Simulation core for an output text box that only receives data. Its constructor creates one
' String input port named "inp". Bind makes no connections beyond calling UnBind, so any link into
' "inp" has to come from another core's Bind naming this port.
Imports System.Drawing.Design
Imports System.Windows.Forms

Imports SMSupport
Imports SySimFWK
Imports Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage

Imports EULYNX_Profile.Controls.OutputTextBox

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class PrimD60out_PDI_Impermissible_Reason_OutputTextBox_In_GenericFieldElementSubsystemNew
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)

        UnBind

    End Sub

    ''' <summary>
    ''' Accepts String values, so a sender bound to it must offer a String output.
    ''' </summary>
    Public Class InputPort_inp : Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As PrimD60out_PDI_Impermissible_Reason)
            MyBase.New(N, Core, PortOwner)

        End Sub
    End Class

    Public Sub New(N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        SetStudioId("1346a869-ab33-4d1b-86d0-f975c9deae04")

        ' Create and Add all the ports to the parent DeviceInstance

        Dim InPort As Object
        ' "inp" is the port name a sending core must pass to reach this text box.
        InPort = New InputPort_inp("inp", Me, D) : InPort.SetStudioId("22078dda-fbe7-46ad-b107-80806b52109a")
    End Sub

End Class


End Namespace
