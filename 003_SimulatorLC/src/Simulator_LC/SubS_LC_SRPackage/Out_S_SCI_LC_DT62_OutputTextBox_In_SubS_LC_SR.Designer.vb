Option Strict Off
Option Explicit On

Imports EULYNX_Profile.Controls

Imports SySimFWK

Namespace Simulator_LC.SubS_LC_SRPackage
Public Class Out_S_SCI_LC_DT62_OutputTextBox_In_SubS_LC_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim Dummy As OSimDeviceCore = Nothing 'added to avoid empty code warring
        UnBind()
    End Sub

    Public Sub New(ByVal N As String, ByVal D As OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        SetStudioId("2bd22570-6c0b-48af-b8b3-666f1d09c65a")
        Dim tmpInptP As Object
        tmpInptP = New InputPort_inp("inp", Me, D)
        tmpInptP.SetStudioId("21411024-465e-486a-ad6b-611e4d596e99")
    End Sub

    Public Class InputPort_inp
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Out_S_SCI_LC_DT62)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

#Region "Variables"

#End Region

End Class
End Namespace
