<Global.System.ComponentModel.ToolboxItem(True)>
Public Class In_S_SCI_D2
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements SySimFWK.OISimDevice
    'WGBParams_0D7BEBD2E371452EA4212DDBB03C43B8
    Private _SySimTooltip As String = "In_S_SCI_D2:InputIntegerBox"
    Private LastScanTime As TimeSpan
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    'WGBSimCoreMethod_D9F89A40A86B41708277F13DC8EA7FBF START
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_D2_InputIntegerBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_S_SCI_D2", Me)
            'WGBIFC
            Dim ThisType As Type = Me.GetType()
            Dim CurrentType As Type = ThisType.BaseType
            While CurrentType IsNot Nothing
                Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or
                                                                                     Reflection.BindingFlags.Instance Or
                                                                                     Reflection.BindingFlags.Public Or
                                                                                     Reflection.BindingFlags.NonPublic)
                If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            End While
            'WGBIFCE
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
    'WGBSimCoreMethod_D9F89A40A86B41708277F13DC8EA7FBF END
End Class

Public Class In_S_SCI_D3_InputIntegerBox_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore
    'WGBDeviceCoreConstructor_0D7BEBD2E371452EA4212DDBB03C43B8
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()

        'WGBBind_0D7BEBD2E371452EA4212DDBB03C43B8
        'WGBBindingConnectionsCode_0D7BEBD2E371452EA4212DDBB03C43B8

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.S_SCI_Gen")
            Me.BindPort(DestCore, "outp", "D3in_Con_PDI_Version", ErrList)
        Next

    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)
        Me.SetStudioId("2c937d24-6cda-4b7b-b8b3-363dd38b1a6f")
        Dim port As Object = New OutputPort_outp("outp", Me, D)
        port.SetStudioId("58924106-e9e5-43df-9503-d7fcef671ffd")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Integer)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As In_S_SCI_D3)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<Global.System.ComponentModel.ToolboxItem(True)>
Public Class In_S_SCI_D3
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements SySimFWK.OISimDevice
    'WGBParams_0D7BEBD2E371452EA4212DDBB03C43B8
    Private _SySimTooltip As String = "In_S_SCI_D3:InputIntegerBox"
    Private LastScanTime As TimeSpan
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    'WGBSimCoreMethod_91BBE3DCF966403F97CBF25FF46C11FB START
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_D3_InputIntegerBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_S_SCI_D3", Me)
            'WGBIFC
            Dim ThisType As Type = Me.GetType()
            Dim CurrentType As Type = ThisType.BaseType
            While CurrentType IsNot Nothing
                Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or
                                                                                     Reflection.BindingFlags.Instance Or
                                                                                     Reflection.BindingFlags.Public Or
                                                                                     Reflection.BindingFlags.NonPublic)
                If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            End While
            'WGBIFCE
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
    'WGBSimCoreMethod_91BBE3DCF966403F97CBF25FF46C11FB END
End Class

Public Class In_S_SCI_D39_BoolSlider_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore
    'WGBDeviceCoreConstructor_0D7BEBD2E371452EA4212DDBB03C43B8
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()

        'WGBBind_0D7BEBD2E371452EA4212DDBB03C43B8
        'WGBBindingConnectionsCode_0D7BEBD2E371452EA4212DDBB03C43B8

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.S_SCI_Gen")
            Me.BindPort(DestCore, "outp", "D39in_Con_Last_PDI_Version", ErrList)
        Next

    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("e0aa0a33-07f5-4db9-b116-eaa206f9cbdc")
        Dim port As Object = New OutputPort_outp("outp", Me, D)
        port.SetStudioId("7d33de00-54cd-4cff-b090-d45b8fb510a9")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Boolean)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As In_S_SCI_D39)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<Global.System.ComponentModel.ToolboxItem(True)>
Public Class In_S_SCI_D39
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements SySimFWK.OISimDevice
    'WGBParams_0D7BEBD2E371452EA4212DDBB03C43B8
    Private _SySimTooltip As String = "In_S_SCI_D39:BoolSlider"
    Private LastScanTime As TimeSpan
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    'WGBSimCoreMethod_11A66F25E8EE4C2C81A0FC83BD98C946 START
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_D39_BoolSlider_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_S_SCI_D39", Me)
            'WGBIFC
            Dim ThisType As Type = Me.GetType()
            Dim CurrentType As Type = ThisType.BaseType
            While CurrentType IsNot Nothing
                Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or
                                                                                     Reflection.BindingFlags.Instance Or
                                                                                     Reflection.BindingFlags.Public Or
                                                                                     Reflection.BindingFlags.NonPublic)
                If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            End While
            'WGBIFCE
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
    'WGBSimCoreMethod_11A66F25E8EE4C2C81A0FC83BD98C946 END
End Class

Public Class In_S_SCI_D4_InputIntegerBox_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore
    'WGBDeviceCoreConstructor_0D7BEBD2E371452EA4212DDBB03C43B8
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()

        'WGBBind_0D7BEBD2E371452EA4212DDBB03C43B8
        'WGBBindingConnectionsCode_0D7BEBD2E371452EA4212DDBB03C43B8

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.S_SCI_Gen")
            Me.BindPort(DestCore, "outp", "D4in_Con_Checksum_Data", ErrList)
        Next

    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)
        Me.SetStudioId("242153be-2c4c-4de5-ae54-f1350eb32b66")
        Dim port As Object = New OutputPort_outp("outp", Me, D)
        port.SetStudioId("3fe0d419-7bd9-4866-bdd4-2b3d7346398c")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Integer)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As In_S_SCI_D4)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<Global.System.ComponentModel.ToolboxItem(True)>
Public Class In_S_SCI_D4
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements SySimFWK.OISimDevice
    'WGBParams_0D7BEBD2E371452EA4212DDBB03C43B8
    Private _SySimTooltip As String = "In_S_SCI_D4:InputIntegerBox"
    Private LastScanTime As TimeSpan
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    'WGBSimCoreMethod_ED5CBDFDF39F420F84319B8607E46A0B START
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_D4_InputIntegerBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_S_SCI_D4", Me)
            'WGBIFC
            Dim ThisType As Type = Me.GetType()
            Dim CurrentType As Type = ThisType.BaseType
            While CurrentType IsNot Nothing
                Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or
                                                                                     Reflection.BindingFlags.Instance Or
                                                                                     Reflection.BindingFlags.Public Or
                                                                                     Reflection.BindingFlags.NonPublic)
                If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            End While
            'WGBIFCE
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
    'WGBSimCoreMethod_ED5CBDFDF39F420F84319B8607E46A0B END
End Class

Public Class In_S_SCI_T20_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore
    'WGBDeviceCoreConstructor_0D7BEBD2E371452EA4212DDBB03C43B8
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()

        'WGBBind_0D7BEBD2E371452EA4212DDBB03C43B8
        'WGBBindingConnectionsCode_0D7BEBD2E371452EA4212DDBB03C43B8

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.S_SCI_Gen")
            Me.BindPort(DestCore, "outp", "T20in_Protocol_Error", ErrList)
        Next

    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("ea6902f4-fa34-4c04-8ecf-d9c279846b1a")
        Dim port As Object = New OutputPort_outp("outp", Me, D)
        port.SetStudioId("58207885-6b0a-47ae-ac7d-96ed85152075")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As In_S_SCI_T20)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<Global.System.ComponentModel.ToolboxItem(True)>
Public Class In_S_SCI_T20
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice
    'WGBParams_0D7BEBD2E371452EA4212DDBB03C43B8
    Private _SySimTooltip As String = "In_S_SCI_T20:PulseButton"
    Private LastScanTime As TimeSpan
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    'WGBSimCoreMethod_0E8299C728A147A2BB2CA1AB4AE0C217 START
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_T20_PulseButton_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_S_SCI_T20", Me)
            'WGBIFC
            Dim ThisType As Type = Me.GetType()
            Dim CurrentType As Type = ThisType.BaseType
            While CurrentType IsNot Nothing
                Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or
                                                                                     Reflection.BindingFlags.Instance Or
                                                                                     Reflection.BindingFlags.Public Or
                                                                                     Reflection.BindingFlags.NonPublic)
                If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            End While
            'WGBIFCE
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
    'WGBSimCoreMethod_0E8299C728A147A2BB2CA1AB4AE0C217 END
End Class

Public Class In_S_SCI_T21_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore
    'WGBDeviceCoreConstructor_0D7BEBD2E371452EA4212DDBB03C43B8
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()

        'WGBBind_0D7BEBD2E371452EA4212DDBB03C43B8
        'WGBBindingConnectionsCode_0D7BEBD2E371452EA4212DDBB03C43B8

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.S_SCI_Gen")
            Me.BindPort(DestCore, "outp", "T21in_Formal_Telegram_Error", ErrList)
        Next

    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("7f37d39f-d657-4ebf-bb50-f38d84312db6")
        Dim port As Object = New OutputPort_outp("outp", Me, D)
        port.SetStudioId("9240d0f0-4b58-4985-9535-328533301c82")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As In_S_SCI_T21)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<Global.System.ComponentModel.ToolboxItem(True)>
Public Class In_S_SCI_T21
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice
    'WGBParams_0D7BEBD2E371452EA4212DDBB03C43B8
    Private _SySimTooltip As String = "In_S_SCI_T21:PulseButton"
    Private LastScanTime As TimeSpan
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    'WGBSimCoreMethod_0C8AF92DA2BB44519AAEC183CCC32EEA START
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_T21_PulseButton_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_S_SCI_T21", Me)
            'WGBIFC
            Dim ThisType As Type = Me.GetType()
            Dim CurrentType As Type = ThisType.BaseType
            While CurrentType IsNot Nothing
                Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or
                                                                                     Reflection.BindingFlags.Instance Or
                                                                                     Reflection.BindingFlags.Public Or
                                                                                     Reflection.BindingFlags.NonPublic)
                If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            End While
            'WGBIFCE
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
    'WGBSimCoreMethod_0C8AF92DA2BB44519AAEC183CCC32EEA END
End Class

Public Class In_S_SCI_T22_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore
    'WGBDeviceCoreConstructor_0D7BEBD2E371452EA4212DDBB03C43B8
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()

        'WGBBind_0D7BEBD2E371452EA4212DDBB03C43B8
        'WGBBindingConnectionsCode_0D7BEBD2E371452EA4212DDBB03C43B8

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.S_SCI_Gen")
            Me.BindPort(DestCore, "outp", "T22in_Content_Telegram_Error", ErrList)
        Next

    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("ed3a8ccf-f529-48dd-ae6a-cf6437fd829e")
        Dim port As Object = New OutputPort_outp("outp", Me, D)
        port.SetStudioId("5a3e140b-7a84-40cd-a2af-38664be7e99f")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As In_S_SCI_T22)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<Global.System.ComponentModel.ToolboxItem(True)>
Public Class In_S_SCI_T22
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice
    'WGBParams_0D7BEBD2E371452EA4212DDBB03C43B8
    Private _SySimTooltip As String = "In_S_SCI_T22:PulseButton"
    Private LastScanTime As TimeSpan
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    'WGBSimCoreMethod_648675774CA44C689C1E0D3DB704DCF9 START
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_T22_PulseButton_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_S_SCI_T22", Me)
            'WGBIFC
            Dim ThisType As Type = Me.GetType()
            Dim CurrentType As Type = ThisType.BaseType
            While CurrentType IsNot Nothing
                Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or
                                                                                     Reflection.BindingFlags.Instance Or
                                                                                     Reflection.BindingFlags.Public Or
                                                                                     Reflection.BindingFlags.NonPublic)
                If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            End While
            'WGBIFCE
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
    'WGBSimCoreMethod_648675774CA44C689C1E0D3DB704DCF9 END
End Class

Public Class In_S_SCI_T44_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore
    'WGBDeviceCoreConstructor_0D7BEBD2E371452EA4212DDBB03C43B8
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()

        'WGBBind_0D7BEBD2E371452EA4212DDBB03C43B8
        'WGBBindingConnectionsCode_0D7BEBD2E371452EA4212DDBB03C43B8

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.S_SCI_Gen")
            Me.BindPort(DestCore, "outp", "T44in_Initiate_Maintenance", ErrList)
        Next

    End Sub

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("cab7d703-cbf9-466c-8743-fc6cfca863f2")
        Dim port As Object = New OutputPort_outp("outp", Me, D)
        port.SetStudioId("7194860c-fc33-4d90-9413-a868f97e156e")
    End Sub

    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As In_S_SCI_T44)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<Global.System.ComponentModel.ToolboxItem(True)>
Public Class In_S_SCI_T44
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice
    'WGBParams_0D7BEBD2E371452EA4212DDBB03C43B8
    Private _SySimTooltip As String = "In_S_SCI_T44:PulseButton"
    Private LastScanTime As TimeSpan
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    'WGBSimCoreMethod_4E135290FBA648A2B32B8C49B029FB9F START
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_T44_PulseButton_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_S_SCI_T44", Me)
            'WGBIFC
            Dim ThisType As Type = Me.GetType()
            Dim CurrentType As Type = ThisType.BaseType
            While CurrentType IsNot Nothing
                Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or
                                                                                     Reflection.BindingFlags.Instance Or
                                                                                     Reflection.BindingFlags.Public Or
                                                                                     Reflection.BindingFlags.NonPublic)
                If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            End While
            'WGBIFCE
            outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
    'WGBSimCoreMethod_4E135290FBA648A2B32B8C49B029FB9F END
End Class
