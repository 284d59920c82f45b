' Holds the device core for an integer input control. The core registers an integer "outp" port
' and, on binding, links it to input "D55in_Con_t_Message_Delay_Time_OFF" of every core named
' "SubS_IO_SR.Block8".
Imports System.ComponentModel
Imports System.Drawing.Design
Imports SySimFWK
Imports SySimFWK.OSimDeviceCore
Imports SySAL.OS

Namespace Simulator_IO.SubS_IO_SRPackage


Public Class In_BL8_D5_InputIntegerBox_In_SubS_IO_SR
    Inherits SySimFWK.OSimDeviceCore
    Public Sub New(ByVal N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        ' The control is passed first and the name second, reversing the parameter order.
        MyBase.New(D, N)
        Me.SetStudioId("10df7a8c-d8d5-4b65-aa24-8da8c672502b")
        Dim P As Object = New OutputPort_outp("outp", Me, D)
        P.SetStudioId("c2f425b2-8570-4c54-a01d-56d279a78613")


    End Sub
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim tSimCore As OSimDeviceCore = Nothing
        ' Existing links are released first, so Bind can be repeated and always resets before
        ' linking.
        UnBind()

        ' No matching core means no link, and no error is added here.
        For Each tSimCore In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block8")
            Me.BindPort(tSimCore, "outp", "D55in_Con_t_Message_Delay_Time_OFF", ErrList)

        Next
    End Sub


    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)
        Public Sub New(ByVal N As String, Core As OSimDeviceCore, PortOwner As In_BL8_D5)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
