' Core for a pulse button that owns one PulsedOut output port named outp. In Bind, after the base
' UnBind, outp is connected to the T44in_Initiate_Maintenance input of every core named
' SubS_IO_SR.IO_SCI_GEN_SP.
Imports System.ComponentModel
Imports EULYNX_Profile
Imports SySimFWK
Imports SMSupport
Imports SySimEXEC
Imports VBSimLibs.StateProviders

Namespace Simulator_IO.SubS_IO_SRPackage

Public Class S_SCI_T44_New_PulseButton_In_SubS_IO_SR
    Inherits OSimDeviceCore

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        MyBase.SetStudioId("01875a6d-fbbc-4a09-a550-cb301311c0c4")

        ' The cast requires D to be an S_SCI_T44_New. The port name outp must match the name given
        ' to BindPort below.
        With CObj(New OutputPort_outp("outp", Me, CType(D, S_SCI_T44_New)))
            .SetStudioId("0aa6f470-83dd-44fe-ad88-248142999f38")
        End With
    End Sub

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Master As OSimDeviceCore = Nothing
        MyBase.UnBind()
        ' With no core of that name, outp stays unbound. Each further match adds a binding, and
        ' errors go to ErrList.
        For Each Master In (GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_SP"))
            BindPort(Master, "outp", "T44in_Initiate_Maintenance", ErrList)
        Next
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_T44_New)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
