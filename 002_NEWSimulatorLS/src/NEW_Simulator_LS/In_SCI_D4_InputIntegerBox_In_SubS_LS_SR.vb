' Defines a device core with an integer output port "outp", owned by an In_SCI_D4 control. Each
' Bind call wires that port to the D4in_Con_Checksum_Data input of every core named
' SubS_LS_SR.F_SCI_Gen.
Imports System.ComponentModel
Imports System.Reflection
Imports SySimFWK
Imports EULYNX_Profile.Controls.InputIntegerBox

Namespace NEW_Simulator_LS  'do not change - Namespace
Namespace SubS_LS_SRPackage

Public Class In_SCI_D4_InputIntegerBox_In_SubS_LS_SR
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim D As OSimDeviceCore = Nothing
        UnBind()
        For Each D In GetSimMaster.GetAllSimCoreNamed("SubS_LS_SR.F_SCI_Gen")
            BindPort(D, "outp", "D4in_Con_Checksum_Data", ErrList)
        Next
    End Sub

    ' -------------------------

    Public Sub New(N As String, D As InputIntegerBox)
        ' The control goes first and the name second, the reverse of this constructor's parameter
        ' order.
        MyBase.New(D, N)

        SetStudioId("daec5d83-32f4-4ca0-a175-4d4ff9cd1cff")

        ' "outp" must match the name that the owning control later asks GetOutPorts for.
        Dim p_outp As Object = New OutputPort_outp("outp", Me, D)
        p_outp.SetStudioId("7752ba24-6569-432d-a51f-f13c0e9cf00c")

    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_SCI_D4)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class
End Namespace
End Namespace 'do not change - Namespace
