Option Strict Off
Option Explicit On

Imports EULYNX_Profile.Controls

Imports SySimFWK

Namespace Simulator_LC.SubS_LC_SRPackage
Public Class Out_S_SCI_LC_DT61_OutputTextBox_In_SubS_LC_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim Dummy As OSimDeviceCore = Nothing 'added to avoid empty code warring
        UnBind()
    End Sub

    Public Sub New(ByVal N As String, ByVal D As OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        SetStudioId("f23efce6-a1da-494e-810b-f031b77a1b79")
        Dim tmpInptP As Object
        tmpInptP = New InputPort_inp("inp", Me, D)
        tmpInptP.SetStudioId("63950eb8-7499-48dd-93a3-e1c27a1d6c73")
    End Sub

    Public Class InputPort_inp
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Out_S_SCI_LC_DT61)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

#Region "Variables"

#End Region

End Class
End Namespace
