' Wraps a pulse button as a simulation core whose "outp" port carries PulsedOut values. Bind
' clears the old bindings. It then connects "outp" to the "T20in_Protocol_Error" port on each core
' named "GenericFieldElementSubsystemNew.SCI_Prim_Neu". With no matching core, nothing is bound.
' The constructor must create "outp" before Bind can use it.
Imports SySimFWK
Imports VBSimLibs
Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class PrimS_SCI_T20_X_PulseButton_In_GenericFieldElementSubsystemNew
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim OPort As SySimFWK.OSimDeviceCore = Nothing

        MyBase.UnBind()
        For Each DestCore As SySimFWK.OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Prim_Neu")
            OPort = DestCore
            MyBase.BindPort(OPort, "outp", "T20in_Protocol_Error", ErrList)

        Next
    End Sub
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)

        MyBase.New(D, N)

        Me.SetStudioId("e581dd00-bd27-4b9e-8680-9852bf9e4145")
        Dim Temp As Object = New OutputPort_outp("outp", Me, D)
        Temp.SetStudioId("bd5872f7-87cc-4887-a3fb-e5ca595c70d2")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As PrimS_SCI_T20_X)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
End Class
End Namespace
