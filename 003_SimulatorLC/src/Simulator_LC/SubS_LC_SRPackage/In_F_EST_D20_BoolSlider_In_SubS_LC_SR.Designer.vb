Option Explicit On
Imports System
Imports SMSupport
Imports SySimFWK
Imports SySimTypes
Imports System.Windows.Forms

Namespace Simulator_LC.SubS_LC_SRPackage

Public Class In_F_EST_D20_BoolSlider_In_SubS_LC_SR
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Dest As OSimDeviceCore = Nothing

        Call UnBind()


        ' bind connections for OutputPort outp 
        For Each Dest In Me.GetSimMaster.GetAllSimCoreNamed("SubS_LC_SR.F_EST")
            Call Me.BindPort(Dest, "outp", "D20in_Con_MDM_Used", ErrList)
        Next


    End Sub


    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)

        Call Me.SetStudioId("b3f15500-9af2-4d78-a2f3-46df4e55b8c8")

        Dim Prt As Object = Nothing

        Prt = New OutputPort_outp("outp", Me, D)
        Call Prt.SetStudioId("d7214612-f5fd-4845-b814-981056e35a21")

    End Sub


    ' declare physical ports for this core
    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Simulator_LC.SubS_LC_SRPackage.In_F_EST_D20)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class


End Class

End Namespace
