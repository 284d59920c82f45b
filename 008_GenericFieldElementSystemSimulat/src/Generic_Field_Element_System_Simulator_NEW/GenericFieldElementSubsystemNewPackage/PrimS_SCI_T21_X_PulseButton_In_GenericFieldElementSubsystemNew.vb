' Wraps a pulse button as a simulation core with a PulsedOut "outp" port. Bind first clears the
' existing bindings. It then binds "outp" to the "T21in_Formal_Telegram_Error" port on every core
' named "GenericFieldElementSubsystemNew.SCI_Prim_Neu", and any errors go into ErrList. The
' constructor creates the port under the same name that Bind uses.
Imports SySimFWK
Imports VBSimLibs
Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class PrimS_SCI_T21_X_PulseButton_In_GenericFieldElementSubsystemNew
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim OPort As SySimFWK.OSimDeviceCore = Nothing

        MyBase.UnBind()
        For Each DestCore As SySimFWK.OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Prim_Neu")
            OPort = DestCore
            MyBase.BindPort(OPort, "outp", "T21in_Formal_Telegram_Error", ErrList)

        Next
    End Sub
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)

        MyBase.New(D, N)

        Me.SetStudioId("6638a1cb-5405-4bff-a075-2cb1781c8716")
        Dim Temp As Object = New OutputPort_outp("outp", Me, D)
        Temp.SetStudioId("829b18b8-9d6e-4fca-ac77-c39afd557c61")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As PrimS_SCI_T21_X)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
End Class
End Namespace
