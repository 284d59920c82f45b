Option Explicit On
Imports System
Imports SMSupport
Imports SySimFWK
Imports SySimTypes
Imports System.Windows.Forms

Namespace Simulator_LC.SubS_LC_SRPackage

Public Class In_D82_InputComboBox_In_SubS_LC_SR
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Dest As OSimDeviceCore = Nothing

        Call UnBind()


        ' bind connections for OutputPort outp 
        For Each Dest In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block1")
            Call Me.BindPort(Dest, "outp", "D82in_Request_by_Local_Operator", ErrList)
        Next


    End Sub


    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        MyBase.New(D, N)

        Call Me.SetStudioId("f1105fe7-c701-4959-99a9-7387cf38cd32")

        Dim Prt As Object = Nothing

        Prt = New OutputPort_outp("outp", Me, D)
        Call Prt.SetStudioId("0473ca24-9b3b-4293-8ebb-61d06a5e965d")

    End Sub


    ' declare physical ports for this core
    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Simulator_LC.SubS_LC_SRPackage.In_D82)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class


End Class

End Namespace
