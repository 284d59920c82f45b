Namespace Simulator_TDS.SubS_TDSPackage
Public Class Gen_T12_PulseIndicator_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore
    Sub New(ByVal N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
        MyBase.New(D, N)
        Me.SetStudioId("3f8d859c-397e-4807-b0da-a87760859364")
        Dim PInp_inp As Object = New InputPort_inp("inp", Me, D) : PInp_inp.SetStudioId("f1858028-18a1-40df-a72c-58cb03c231b4")
    End Sub
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        MyBase.UnBind()
    End Sub
    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Public Sub New(ByVal N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Gen_T12)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
