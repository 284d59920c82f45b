Option Strict Off
Option Explicit On

Imports EULYNX_Profile.Controls

Imports SySimFWK

Namespace Simulator_LC.SubS_LC_SRPackage
Public Class Out_S_SCI_LC_DT104_OutputTextBox_In_SubS_LC_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim Dummy As OSimDeviceCore = Nothing 'added to avoid empty code warring
        UnBind()
    End Sub

    Public Sub New(ByVal N As String, ByVal D As OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        SetStudioId("739578eb-b460-496f-864f-8fd94bc87d35")
        Dim tmpInptP As Object
        tmpInptP = New InputPort_inp("inp", Me, D)
        tmpInptP.SetStudioId("405e1ca4-a194-4a98-8e8d-ed37199407af")
    End Sub

    Public Class InputPort_inp
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Out_S_SCI_LC_DT104)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

#Region "Variables"

#End Region

End Class
End Namespace
