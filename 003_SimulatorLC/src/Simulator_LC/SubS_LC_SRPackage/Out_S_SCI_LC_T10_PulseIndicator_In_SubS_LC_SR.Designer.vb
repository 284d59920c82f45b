Option Strict Off
Option Explicit On

Imports EULYNX_Profile.Controls
Imports EULYNX_Profile.Data_Types

Imports SySimFWK

Namespace Simulator_LC.SubS_LC_SRPackage
Public Class Out_S_SCI_LC_T10_PulseIndicator_In_SubS_LC_SR
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        Dim Dummy As OSimDeviceCore = Nothing 'added to avoid empty code warring
        UnBind()
    End Sub

    Public Sub New(ByVal N As String, ByVal D As PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        SetStudioId("34caa7fa-7258-4f7a-baf9-c9ecfc63d775")
        Dim tmpInptP As Object
        tmpInptP = New InputPort_inp("inp", Me, D)
        tmpInptP.SetStudioId("b95d1463-92b7-45c8-88a3-03631b82a122")
    End Sub

    Public Class InputPort_inp
        Inherits OInputPort(Of PulsedIn)
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As Out_S_SCI_LC_T10)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class

#Region "Variables"

#End Region

End Class
End Namespace
