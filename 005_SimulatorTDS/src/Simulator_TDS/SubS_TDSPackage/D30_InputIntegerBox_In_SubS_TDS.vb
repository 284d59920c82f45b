' Exposes an InputIntegerBox control as one Integer output port, outp, and at bind time links it
' to input D30in_Con_t_Max_FC_P_or_FC_P_A on each core named SubS_TDS.F7.
Namespace Simulator_TDS.SubS_TDSPackage
Public Class D30_InputIntegerBox_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim c As SySimFWK.OSimDeviceCore = Nothing

        UnBind() ' reinit binding

        For Each c In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F7")
            BindPort(c, "outp", "D30in_Con_t_Max_FC_P_or_FC_P_A", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)
        Me.SetStudioId("db0d07e2-73a3-49f3-bd1f-6c73d64bcc77")
        ' The port takes the same name, outp, that Bind passes to BindPort, so renaming one
        ' without the other breaks the link.
        Dim OutputPort_outp As Object = New OutputPort_outp("outp", Me, D)
        OutputPort_outp.SetStudioId("e5f6f958-f513-40b5-98c3-2629efd4a98d")
    End Sub
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Integer)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As D30)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
