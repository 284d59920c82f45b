' Exposes an InputIntegerBox control as one Integer output port, outp, and at bind time links it
' to input D29in_Con_t_Inhibition_Time on each core named SubS_TDS.F6.
Namespace Simulator_TDS.SubS_TDSPackage
Public Class D29_InputIntegerBox_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim c As SySimFWK.OSimDeviceCore = Nothing

        UnBind() ' reinit binding

        ' Each core that matches the name gets its own link; when none match, the loop body never
        ' runs, so nothing is bound and no call reaches ErrList.
        For Each c In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F6")
            BindPort(c, "outp", "D29in_Con_t_Inhibition_Time", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)
        Me.SetStudioId("0679e573-4979-44f1-b2be-161b7bcd1192")
        Dim OutputPort_outp As Object = New OutputPort_outp("outp", Me, D)
        OutputPort_outp.SetStudioId("f622f7aa-d680-48fa-946b-1b0ed0c4ee1f")
    End Sub
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Integer)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As D29)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
