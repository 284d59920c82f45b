' Wraps a text input box as a simulation core that sends String values through "outp". Bind clears
' the existing bindings. It then binds "outp" to the "D4in_Con_Checksum_Data" port on every core
' named "GenericFieldElementSubsystemNew.SCI_Prim_Neu". Any binding errors go into ErrList. The
' port name given in the constructor must match the one used in Bind.
Imports SySimFWK
Imports VBSimLibs
Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class PrimS_SCI_D4_X_InputTextBox_In_GenericFieldElementSubsystemNew
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim OPort As SySimFWK.OSimDeviceCore = Nothing

        MyBase.UnBind()
        For Each DestCore As SySimFWK.OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Prim_Neu")
            OPort = DestCore
            MyBase.BindPort(OPort, "outp", "D4in_Con_Checksum_Data", ErrList)

        Next
    End Sub
    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputTextBox.InputTextBox)

        MyBase.New(D, N)

        Me.SetStudioId("71a1eaed-fa15-437c-87df-e70175224f0c")
        Dim Temp As Object = New OutputPort_outp("outp", Me, D)
        Temp.SetStudioId("deb88adc-d8c7-4d50-a0e7-8c3827e7e57c")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of String)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As PrimS_SCI_D4_X)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
End Class
End Namespace
