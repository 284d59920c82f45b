' Wraps an integer input box as a simulation core whose "outp" port carries Integer values. Bind
' rebinds that port to the "D2in_Con_tmax_PDI_Connection" port of every core named
' "GenericFieldElementSubsystemNew.SCI_Prim_Neu". The constructor creates the port, so it must run
' before Bind.
Imports SySimFWK
Imports VBSimLibs
Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
Public Class PrimS_SCI_D2X_InputIntegerBox_In_GenericFieldElementSubsystemNew
    Inherits OSimDeviceCore
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim OPort As SySimFWK.OSimDeviceCore = Nothing

        ' UnBind comes first, so each Bind call starts again from no bindings and then takes the
        ' current set of matching cores.
        MyBase.UnBind()
        ' Every core with this name gets its own binding. If no core has the name, the loop does
        ' nothing and "outp" stays unbound.
        For Each DestCore As SySimFWK.OSimDeviceCore In GetSimMaster.GetAllSimCoreNamed("GenericFieldElementSubsystemNew.SCI_Prim_Neu")
            OPort = DestCore
            MyBase.BindPort(OPort, "outp", "D2in_Con_tmax_PDI_Connection", ErrList)

        Next
    End Sub
    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)

        MyBase.New(D, N)

        Me.SetStudioId("8d4b1a26-62a9-401b-811c-ce5bea87943f")
        ' The port name "outp" must match the source name used in Bind, or BindPort has no port to
        ' connect.
        Dim Temp As Object = New OutputPort_outp("outp", Me, D)
        Temp.SetStudioId("f32dd289-4fd2-4244-98d0-98c9b882d7ed")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Integer)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As PrimS_SCI_D2X)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class
End Class
End Namespace
