Imports SySimFWK

Namespace Simulator_IO.SubS_IO_SRPackage

#Region "In ports declaration and bind"
#Region "OutputTextBox"
    Public Class Out_BL1_1_DT300_1_OutputTextBox_In_SubS_IO_SR
        Inherits SySimFWK.OSimDeviceCore
        Public Sub New(ByVal N As String, _
                    ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
            MyBase.New(D, N)
            MyBase.SetStudioId("45a7a672-c743-494f-a758-b9f2d8b6cf00")
            Dim InPort As Object = New InputPort_inp("inp", Me, CType(D, Out_BL1_1_DT300_1))
            InPort.SetStudioId("826c3857-fde7-4c63-a807-a34f72f81d96")
        End Sub
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim p As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()
        End Sub
        Public Class InputPort_inp
            Inherits SySimFWK.OInputPort(Of System.String)
            Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_BL1_1_DT300_1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class
#End Region

#Region "OutputTextBox"
    Public Class Out_BL1_1_DT300_2_OutputTextBox_In_SubS_IO_SR
        Inherits SySimFWK.OSimDeviceCore
        Public Sub New(ByVal N As String, _
                    ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
            MyBase.New(D, N)
            MyBase.SetStudioId("874da605-c9f7-409a-b34f-45accc216d29")
            Dim InPort As Object = New InputPort_inp("inp", Me, CType(D, Out_BL1_1_DT300_2))
            InPort.SetStudioId("50f70f1a-d717-41de-bf99-d6e00427059a")
        End Sub
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim p As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()
        End Sub
        Public Class InputPort_inp
            Inherits SySimFWK.OInputPort(Of System.String)
            Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_BL1_1_DT300_2)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class
#End Region

#Region "PulseIndicator"
    Public Class Out_BL1_1_T300_PulseIndicator_In_SubS_IO_SR
        Inherits SySimFWK.OSimDeviceCore
        Public Sub New(ByVal N As String, _
                    ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
            MyBase.New(D, N)
            MyBase.SetStudioId("95a869ce-ab13-436c-9153-419ca9f12606")
            Dim InPort As Object = New InputPort_inp("inp", Me, CType(D, Out_BL1_1_T300))
            InPort.SetStudioId("60a9815f-ec98-411a-9d4d-0980e6be7144")
        End Sub
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim p As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()
        End Sub
        Public Class InputPort_inp
            Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
            Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_BL1_1_T300)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class
#End Region

#Region "OutputTextBox"
    Public Class Out_BL1_DT100_1_OutputTextBox_In_SubS_IO_SR
        Inherits SySimFWK.OSimDeviceCore
        Public Sub New(ByVal N As String, _
                    ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
            MyBase.New(D, N)
            MyBase.SetStudioId("55796d4b-3cd7-43dd-8aaa-1c04d212f6f0")
            Dim InPort As Object = New InputPort_inp("inp", Me, CType(D, Out_BL1_DT100_1))
            InPort.SetStudioId("b357cbd6-3386-4c33-ad31-06cb9459180d")
        End Sub
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim p As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()
        End Sub
        Public Class InputPort_inp
            Inherits SySimFWK.OInputPort(Of System.String)
            Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_BL1_DT100_1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class
#End Region

#Region "OutputTextBox"
    Public Class Out_BL1_DT100_2_OutputTextBox_In_SubS_IO_SR
        Inherits SySimFWK.OSimDeviceCore
        Public Sub New(ByVal N As String, _
                    ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
            MyBase.New(D, N)
            MyBase.SetStudioId("43794253-1c0a-4ba9-9cb5-6f8f857cb040")
            Dim InPort As Object = New InputPort_inp("inp", Me, CType(D, Out_BL1_DT100_2))
            InPort.SetStudioId("9f1429f6-a48c-4c69-846b-abba9124f015")
        End Sub
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim p As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()
        End Sub
        Public Class InputPort_inp
            Inherits SySimFWK.OInputPort(Of System.String)
            Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_BL1_DT100_2)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class
#End Region

#Region "OutputTextBox"
    Public Class Out_BL1_DT200_1_OutputTextBox_In_SubS_IO_SR
        Inherits SySimFWK.OSimDeviceCore
        Public Sub New(ByVal N As String, _
                    ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
            MyBase.New(D, N)
            MyBase.SetStudioId("5ccd46c4-0f5c-47dd-99dd-d6c3254e9122")
            Dim InPort As Object = New InputPort_inp("inp", Me, CType(D, Out_BL1_DT200_1))
            InPort.SetStudioId("da8c27b9-c81e-4a92-8bef-2a8b29155c05")
        End Sub
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim p As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()
        End Sub
        Public Class InputPort_inp
            Inherits SySimFWK.OInputPort(Of System.String)
            Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_BL1_DT200_1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class
#End Region

#Region "OutputTextBox"
    Public Class Out_BL1_DT200_2_OutputTextBox_In_SubS_IO_SR
        Inherits SySimFWK.OSimDeviceCore
        Public Sub New(ByVal N As String, _
                    ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
            MyBase.New(D, N)
            MyBase.SetStudioId("a116ca90-b4f4-4835-a27a-893e14b54b9f")
            Dim InPort As Object = New InputPort_inp("inp", Me, CType(D, Out_BL1_DT200_2))
            InPort.SetStudioId("ba8f99c5-1c33-42c8-862a-5275ce5b5531")
        End Sub
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim p As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()
        End Sub
        Public Class InputPort_inp
            Inherits SySimFWK.OInputPort(Of System.String)
            Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_BL1_DT200_2)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class
#End Region

#Region "OutputTextBox"
    Public Class Out_BL1_DT400_1_OutputTextBox_In_SubS_IO_SR
        Inherits SySimFWK.OSimDeviceCore
        Public Sub New(ByVal N As String, _
                    ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
            MyBase.New(D, N)
            MyBase.SetStudioId("b988a7d7-1f86-400b-b007-5de6f33a9778")
            Dim InPort As Object = New InputPort_inp("inp", Me, CType(D, Out_BL1_DT400_1))
            InPort.SetStudioId("e164b517-59a4-43f9-abcb-bd17ffa5e809")
        End Sub
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim p As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()
        End Sub
        Public Class InputPort_inp
            Inherits SySimFWK.OInputPort(Of System.String)
            Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_BL1_DT400_1)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class
#End Region

#Region "OutputTextBox"
    Public Class Out_BL1_DT400_2_OutputTextBox_In_SubS_IO_SR
        Inherits SySimFWK.OSimDeviceCore
        Public Sub New(ByVal N As String, _
                    ByVal D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
            MyBase.New(D, N)
            MyBase.SetStudioId("6a892944-16e7-4c54-af45-69f127bac0a7")
            Dim InPort As Object = New InputPort_inp("inp", Me, CType(D, Out_BL1_DT400_2))
            InPort.SetStudioId("75425191-1737-45e5-82fb-a8e598e42c23")
        End Sub
        Public Overrides Sub Bind(ByVal ErrList As OErrorList)
            Dim p As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()
        End Sub
        Public Class InputPort_inp
            Inherits SySimFWK.OInputPort(Of System.String)
            Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As Out_BL1_DT400_2)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class
#End Region
#End Region

End Namespace
