' Exposes an InputIntegerBox control as one Integer output port, outp, and at bind time links it
' to input D31in_Con_t_Min_FC_P_or_FC_P_A on each core named SubS_TDS.F7.
Namespace Simulator_TDS.SubS_TDSPackage
Public Class D31_InputIntegerBox_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim c As SySimFWK.OSimDeviceCore = Nothing

        UnBind() ' reinit binding

        ' This group is shared with the D30 device, which feeds the Max input while this device
        ' feeds the Min input.
        For Each c In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F7")
            BindPort(c, "outp", "D31in_Con_t_Min_FC_P_or_FC_P_A", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)
        Me.SetStudioId("6ca3a6cc-c972-4d99-8db2-e4a89ae97c89")
        Dim OutputPort_outp As Object = New OutputPort_outp("outp", Me, D)
        OutputPort_outp.SetStudioId("9caf75ea-69ae-4625-9c60-8d429712a0f8")
    End Sub
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Integer)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As D31)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
