Option Explicit On
Imports System
Imports SMSupport
Imports SySimFWK
Imports SySimTypes
Imports System.Windows.Forms

Namespace Simulator_LC.SubS_LC_SRPackage

Public Class In_F_EST_D21_InputIntegerBox_In_SubS_LC_SR
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Dest As OSimDeviceCore = Nothing

        Call UnBind()


        ' bind connections for OutputPort outp 
        For Each Dest In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.F_EST")
            Call Me.BindPort(Dest, "outp", "D21in_Con_tmax_No_Maintenance", ErrList)
        Next


    End Sub


    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)

        Call Me.SetStudioId("7a3c2aea-cacf-414a-a034-34e8e4558229")

        Dim Prt As Object = Nothing

        Prt = New OutputPort_outp("outp", Me, D)
        Call Prt.SetStudioId("78b585a9-0652-49f8-9dbb-d882b9a9f5f1")

    End Sub


    ' declare physical ports for this core
    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Simulator_LC.SubS_LC_SRPackage.In_F_EST_D21)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class


End Class

End Namespace
