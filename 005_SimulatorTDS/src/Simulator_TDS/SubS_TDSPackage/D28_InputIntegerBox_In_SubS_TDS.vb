' Exposes an InputIntegerBox control as one Integer output port, outp, and at bind time links it
' to input D28in_Con_t_Delay_Of_Notification_Of_Availability on every core named SubS_TDS.F1 and
' every core named SubS_TDS.F6. Bind begins with UnBind, then runs the two name lookups in turn.
Namespace Simulator_TDS.SubS_TDSPackage
Public Class D28_InputIntegerBox_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim c As SySimFWK.OSimDeviceCore = Nothing

        UnBind() ' reinit binding

        For Each c In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1")
            BindPort(c, "outp", "D28in_Con_t_Delay_Of_Notification_Of_Availability", ErrList)
        Next

        For Each c In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F6")
            BindPort(c, "outp", "D28in_Con_t_Delay_Of_Notification_Of_Availability", ErrList)
        Next

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)
        Me.SetStudioId("8efd2cee-e4d0-455d-b008-f900647822c4")
        Dim OutputPort_outp As Object = New OutputPort_outp("outp", Me, D)
        OutputPort_outp.SetStudioId("cfcd919a-d6d1-4a98-ad8e-996933f35a3e")
    End Sub
    ''' <summary>
    ''' The port is typed Of Integer to match the integer box, while the slider devices use Of
    ''' Boolean.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Integer)
        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As D28)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
