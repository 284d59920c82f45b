' Wraps a pulse indicator as a simulation core whose "inp" port receives PulsedIn values. The
' constructor creates that port and sets the studio ids of the core and the port. Bind only calls
' UnBind and creates no bindings of its own.
Imports SySimFWK
Imports VBSimLibs
Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class PrimS_SCI_T12X_PulseIndicator_In_GenericFieldElementSubsystemNew
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)

        MyBase.UnBind()
    End Sub
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)

        MyBase.New(D, N)

        Me.SetStudioId("3deb4c3a-fc12-4ede-aea7-4263381ee1e8")
        Dim Temp As Object = New InputPort_inp("inp", Me, D)
        Temp.SetStudioId("226bc625-4529-4680-a4c2-61f97c434609")
    End Sub

    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As PrimS_SCI_T12X)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
End Class
End Namespace
