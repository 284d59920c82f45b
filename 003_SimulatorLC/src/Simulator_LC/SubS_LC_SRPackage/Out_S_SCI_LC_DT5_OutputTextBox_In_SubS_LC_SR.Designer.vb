Option Strict Off
Option Explicit On

Imports EULYNX_Profile.Controls

Imports SySimFWK

Namespace Simulator_LC.SubS_LC_SRPackage
Public Class Out_S_SCI_LC_DT5_OutputTextBox_In_SubS_LC_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim Dummy As OSimDeviceCore = Nothing 'added to avoid empty code warring
        UnBind()
    End Sub

    Public Sub New(ByVal N As String, ByVal D As OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        SetStudioId("9d17e54c-3623-4719-9a8a-17b2b035f16b")
        Dim tmpInptP As Object
        tmpInptP = New InputPort_inp("inp", Me, D)
        tmpInptP.SetStudioId("98af5f2a-40ea-4c39-ad4a-5eabf928faf1")
    End Sub

    Public Class InputPort_inp
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Out_S_SCI_LC_DT5)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

#Region "Variables"

#End Region

End Class
End Namespace
