' Wraps a text input box as a simulation core with a String "outp" port. Bind first clears the old
' bindings. It then connects "outp" to the "D3in_Con_PDI_Version" port on each core named
' "GenericFieldElementSubsystemNew.SCI_Prim_Neu". If none are found, the port stays unbound. The
' constructor creates the port and sets the studio ids of the core and the port.
Imports SySimFWK
Imports VBSimLibs
Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class PrimS_SCI_D3_X_InputTextBox_In_GenericFieldElementSubsystemNew
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim OPort As SySimFWK.OSimDeviceCore = Nothing

        MyBase.UnBind()
        For Each DestCore As SySimFWK.OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Prim_Neu")
            OPort = DestCore
            MyBase.BindPort(OPort, "outp", "D3in_Con_PDI_Version", ErrList)

        Next
    End Sub
    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputTextBox.InputTextBox)

        MyBase.New(D, N)

        Me.SetStudioId("35b175bf-359a-45ee-825a-2471aac09ff3")
        Dim Temp As Object = New OutputPort_outp("outp", Me, D)
        Temp.SetStudioId("9ef95d7d-675b-44a3-bc3b-2eec530d59f7")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of String)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As PrimS_SCI_D3_X)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
End Class
End Namespace
