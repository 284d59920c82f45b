Option Explicit On
Imports System
Imports SMSupport
Imports SySimFWK
Imports SySimTypes
Imports System.Windows.Forms

Namespace Simulator_LC.SubS_LC_SRPackage

Public Class IN_D60_InputComboBox_In_SubS_LC_SR
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim Dest As OSimDeviceCore = Nothing

        Call UnBind()

    End Sub


    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        MyBase.New(D, N)

        Call Me.SetStudioId("16460227-c576-4df7-a337-15f7b3a853f0")

        Dim Prt As Object = Nothing

        Prt = New OutputPort_outp("outp", Me, D)
        Call Prt.SetStudioId("0a34d664-33ca-4137-a597-0f01ebdafed9")

    End Sub


    ' declare physical ports for this core
    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Simulator_LC.SubS_LC_SRPackage.IN_D60)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class


End Class

End Namespace
