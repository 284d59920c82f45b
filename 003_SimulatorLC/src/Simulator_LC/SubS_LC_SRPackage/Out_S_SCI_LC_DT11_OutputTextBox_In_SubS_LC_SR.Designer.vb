Option Strict Off
Option Explicit On

Imports EULYNX_Profile.Controls

Imports SySimFWK

Namespace Simulator_LC.SubS_LC_SRPackage
Public Class Out_S_SCI_LC_DT11_OutputTextBox_In_SubS_LC_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim Dummy As OSimDeviceCore = Nothing 'added to avoid empty code warring
        UnBind()
    End Sub

    Public Sub New(ByVal N As String, ByVal D As OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        SetStudioId("ff416e32-b5bd-488e-ba31-63ca2e09a328")
        Dim tmpInptP As Object
        tmpInptP = New InputPort_inp("inp", Me, D)
        tmpInptP.SetStudioId("7c5dc254-ff98-4532-92f9-7d14b4579061")
    End Sub

    Public Class InputPort_inp
        Inherits OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Out_S_SCI_LC_DT11)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

#Region "Variables"

#End Region

End Class
End Namespace
