Option Explicit On
Imports System
Imports SMSupport
Imports SySimFWK
Imports SySimTypes
Imports System.Windows.Forms

Namespace Simulator_LC.SubS_LC_SRPackage

Public Class In_D81_InputComboBox_In_SubS_LC_SR
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Dest As OSimDeviceCore = Nothing

        Call UnBind()


        ' bind connections for OutputPort outp 
        For Each Dest In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.Block1")
            Call Me.BindPort(Dest, "outp", "D81in_Local_Operation_Handover", ErrList)
        Next


    End Sub


    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        MyBase.New(D, N)

        Call Me.SetStudioId("cabf4be8-ab04-4ffc-969f-8618892f0a93")

        Dim Prt As Object = Nothing

        Prt = New OutputPort_outp("outp", Me, D)
        Call Prt.SetStudioId("5a320911-99e0-42d0-b7f1-127d40cc01a7")

    End Sub


    ' declare physical ports for this core
    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Simulator_LC.SubS_LC_SRPackage.In_D81)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class


End Class

End Namespace
