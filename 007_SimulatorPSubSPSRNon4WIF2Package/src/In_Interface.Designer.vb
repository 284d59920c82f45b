Class In_S_SCI_T45_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        'Scan in State machine: State MachineZ_Status_OF inside State2 in SimTask T2 in task group SubS_P_SR_Non_4W_IF_2.S_SCI_Gen
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.S_SCI_Gen")
            BindPort(DestCore, "outp", "T45in_Reset_Severe_Error", ErrList)
        Next
    End Sub ' End Bind

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("3743971f-7bb1-4c3a-8fc2-dfe9b53a8f89")
        Dim outp_port As Object = New OutputPort_outp("outp", Me, D)
        outp_port.SetStudioId("78adcb6d-dd0e-4d64-be99-6ea229e29120")
    End Sub ' New

    Public Class OutputPort_outp : Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As In_S_SCI_T45)
            MyBase.New(N, Core, PortOwner)
        End Sub ' New
    End Class

End Class ' In_S_SCI_T45_PulseButton_In_SubS_P_SR_Non_4W_IF_2

<System.ComponentModel.ToolboxItem(True)> _
Public Class In_S_SCI_T45
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Private _SySimTooltip As String = "In_S_SCI_T45:PulseButton"
    Private LastScanTime As TimeSpan

    <System.ComponentModel.Category("SySim")> _
    <System.ComponentModel.Description("Control Tooltip")> _
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_T45_PulseButton_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_S_SCI_T45", Me)
            Dim ThisType As Type
            ThisType = Me.GetType()
            Dim CurrentType As Type = ThisType.BaseType
            Do While CurrentType IsNot Nothing
                Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
                If Not SimCoreProperty Is Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            Loop
            'Setup Read In Port
            Me.outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

End Class ' In_S_SCI_T45

Class In_S_SCI_T47_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        'Scan in State machine: State MachineZ_Status_OF inside State2 in SimTask T2 in task group SubS_P_SR_Non_4W_IF_2.S_SCI_Gen
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.S_SCI_Gen")
            BindPort(DestCore, "outp", "T47in_Con_Other_PDI_Version_Available", ErrList)
        Next
    End Sub ' End Bind

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("f1640236-afa1-4d5f-9a66-60a313a0eef0")
        Dim outp_port As Object = New OutputPort_outp("outp", Me, D)
        outp_port.SetStudioId("4a4a29bf-6848-4d8a-b77e-34762a4f444c")
    End Sub ' New

    Public Class OutputPort_outp : Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As In_S_SCI_T47)
            MyBase.New(N, Core, PortOwner)
        End Sub ' New
    End Class

End Class ' In_S_SCI_T47_PulseButton_In_SubS_P_SR_Non_4W_IF_2

<System.ComponentModel.ToolboxItem(True)> _
Public Class In_S_SCI_T47
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Private _SySimTooltip As String = "In_S_SCI_T47:PulseButton"
    Private LastScanTime As TimeSpan

    <System.ComponentModel.Category("SySim")> _
    <System.ComponentModel.Description("Control Tooltip")> _
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_T47_PulseButton_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_S_SCI_T47", Me)
            Dim ThisType As Type
            ThisType = Me.GetType()
            Dim CurrentType As Type = ThisType.BaseType
            Do While CurrentType IsNot Nothing
                Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
                If Not SimCoreProperty Is Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            Loop
            'Setup Read In Port
            Me.outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

End Class ' In_S_SCI_T47

Class In_S_SCI_T48_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        'Scan in State machine: State MachineZ_Status_OF inside State2 in SimTask T2 in task group SubS_P_SR_Non_4W_IF_2.S_SCI_Gen
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.S_SCI_Gen")
            BindPort(DestCore, "outp", "T48in_Disable_Or_Disconnect_PDI_EfeS", ErrList)
        Next
    End Sub ' End Bind

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("bb5e11a6-4094-481f-b80c-c1bd30ad9a13")
        Dim outp_port As Object = New OutputPort_outp("outp", Me, D)
        outp_port.SetStudioId("87ffe7d1-67fc-404a-a5ae-a91ab3955953")
    End Sub ' New

    Public Class OutputPort_outp : Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As In_S_SCI_T48)
            MyBase.New(N, Core, PortOwner)
        End Sub ' New
    End Class

End Class ' In_S_SCI_T48_PulseButton_In_SubS_P_SR_Non_4W_IF_2

<System.ComponentModel.ToolboxItem(True)> _
Public Class In_S_SCI_T48
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Private _SySimTooltip As String = "In_S_SCI_T48:PulseButton"
    Private LastScanTime As TimeSpan

    <System.ComponentModel.Category("SySim")> _
    <System.ComponentModel.Description("Control Tooltip")> _
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_T48_PulseButton_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_S_SCI_T48", Me)
            Dim ThisType As Type
            ThisType = Me.GetType()
            Dim CurrentType As Type = ThisType.BaseType
            Do While CurrentType IsNot Nothing
                Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
                If Not SimCoreProperty Is Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            Loop
            'Setup Read In Port
            Me.outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

End Class ' In_S_SCI_T48

Class In_S_SCI_T49_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        'Scan in State machine: State MachineZ_Status_OF inside State2 in SimTask T2 in task group SubS_P_SR_Non_4W_IF_2.S_SCI_Gen
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.S_SCI_Gen")
            BindPort(DestCore, "outp", "T49in_Enable_Or_Connect_PDI_EfeS", ErrList)
        Next
    End Sub ' End Bind

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("d7864310-ac9a-47cd-8893-2cb93f30729d")
        Dim outp_port As Object = New OutputPort_outp("outp", Me, D)
        outp_port.SetStudioId("3b1889e9-e8ce-45ee-bcac-458e13f3759d")
    End Sub ' New

    Public Class OutputPort_outp : Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As In_S_SCI_T49)
            MyBase.New(N, Core, PortOwner)
        End Sub ' New
    End Class

End Class ' In_S_SCI_T49_PulseButton_In_SubS_P_SR_Non_4W_IF_2

<System.ComponentModel.ToolboxItem(True)> _
Public Class In_S_SCI_T49
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Private _SySimTooltip As String = "In_S_SCI_T49:PulseButton"
    Private LastScanTime As TimeSpan

    <System.ComponentModel.Category("SySim")> _
    <System.ComponentModel.Description("Control Tooltip")> _
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_S_SCI_T49_PulseButton_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_S_SCI_T49", Me)
            Dim ThisType As Type
            ThisType = Me.GetType()
            Dim CurrentType As Type = ThisType.BaseType
            Do While CurrentType IsNot Nothing
                Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
                If Not SimCoreProperty Is Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            Loop
            'Setup Read In Port
            Me.outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

End Class ' In_S_SCI_T49

Class In_SCI_D3_InputIntegerBox_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        'Scan in State machine: State MachineZ_Status_OF inside State2 in SimTask T2 in task group SubS_P_SR_Non_4W_IF_2.F_SCI_Gen
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.F_SCI_Gen")
            BindPort(DestCore, "outp", "D3in_Con_PDI_Version", ErrList)
        Next
    End Sub ' End Bind

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)
        Me.SetStudioId("21d6c508-f22b-4dc8-aabe-c8938a966f67")
        Dim outp_port As Object = New OutputPort_outp("outp", Me, D)
        outp_port.SetStudioId("ed373f97-2bd0-4e50-9fa5-7502aac50efe")
    End Sub ' New

    Public Class OutputPort_outp : Inherits SySimFWK.OOutputPort(Of Integer)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As In_SCI_D3)
            MyBase.New(N, Core, PortOwner)
        End Sub ' New
    End Class

End Class ' In_SCI_D3_InputIntegerBox_In_SubS_P_SR_Non_4W_IF_2

<System.ComponentModel.ToolboxItem(True)> _
Public Class In_SCI_D3
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Private _SySimTooltip As String = "In_SCI_D3:InputIntegerBox"
    Private LastScanTime As TimeSpan

    <System.ComponentModel.Category("SySim")> _
    <System.ComponentModel.Description("Control Tooltip")> _
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_SCI_D3_InputIntegerBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_SCI_D3", Me)
            Dim ThisType As Type
            ThisType = Me.GetType()
            Dim CurrentType As Type = ThisType.BaseType
            Do While CurrentType IsNot Nothing
                Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
                If Not SimCoreProperty Is Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            Loop
            'Setup Read In Port
            Me.outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

End Class ' In_SCI_D3

Class In_SCI_D4_InputIntegerBox_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        'Scan in State machine: State MachineZ_Status_OF inside State2 in SimTask T2 in task group SubS_P_SR_Non_4W_IF_2.F_SCI_Gen
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.F_SCI_Gen")
            BindPort(DestCore, "outp", "D4in_Con_Checksum_Data", ErrList)
        Next
    End Sub ' End Bind

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox)
        MyBase.New(D, N)
        Me.SetStudioId("c6ecd42e-73aa-4807-834a-835070cbc12e")
        Dim outp_port As Object = New OutputPort_outp("outp", Me, D)
        outp_port.SetStudioId("9c85ae2e-7813-4213-89e4-c32129e24f67")
    End Sub ' New

    Public Class OutputPort_outp : Inherits SySimFWK.OOutputPort(Of Integer)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As In_SCI_D4)
            MyBase.New(N, Core, PortOwner)
        End Sub ' New
    End Class

End Class ' In_SCI_D4_InputIntegerBox_In_SubS_P_SR_Non_4W_IF_2

<System.ComponentModel.ToolboxItem(True)> _
Public Class In_SCI_D4
    Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Private _SySimTooltip As String = "In_SCI_D4:InputIntegerBox"
    Private LastScanTime As TimeSpan

    <System.ComponentModel.Category("SySim")> _
    <System.ComponentModel.Description("Control Tooltip")> _
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_SCI_D4_InputIntegerBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_SCI_D4", Me)
            Dim ThisType As Type
            ThisType = Me.GetType()
            Dim CurrentType As Type = ThisType.BaseType
            Do While CurrentType IsNot Nothing
                Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
                If Not SimCoreProperty Is Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            Loop
            'Setup Read In Port
            Me.outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

End Class ' In_SCI_D4

Class In_SCI_T10_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        'Scan in State machine: State MachineZ_Status_OF inside State2 in SimTask T2 in task group SubS_P_SR_Non_4W_IF_2.F_SCI_Gen
        'Scan in State machine: State MachineZ_Status_OF inside State2 in SimTask T2 in task group SubS_P_SR_Non_4W_IF_2.S_SCI_Gen
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.F_SCI_Gen")
            BindPort(DestCore, "outp", "T10in_SCP_Connection_Terminated", ErrList)
        Next
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.S_SCI_Gen")
            BindPort(DestCore, "outp", "T10in_SCP_Connection_Terminated", ErrList)
        Next
    End Sub ' End Bind

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("263d786b-dd0e-4dd6-a015-dd9067f2d3ee")
        Dim outp_port As Object = New OutputPort_outp("outp", Me, D)
        outp_port.SetStudioId("2ccec0e5-e4ef-4d79-9901-239c4498cc60")
    End Sub ' New

    Public Class OutputPort_outp : Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As In_SCI_T10)
            MyBase.New(N, Core, PortOwner)
        End Sub ' New
    End Class

End Class ' In_SCI_T10_PulseButton_In_SubS_P_SR_Non_4W_IF_2

<System.ComponentModel.ToolboxItem(True)> _
Public Class In_SCI_T10
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Private _SySimTooltip As String = "In_SCI_T10:PulseButton"
    Private LastScanTime As TimeSpan

    <System.ComponentModel.Category("SySim")> _
    <System.ComponentModel.Description("Control Tooltip")> _
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_SCI_T10_PulseButton_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_SCI_T10", Me)
            Dim ThisType As Type
            ThisType = Me.GetType()
            Dim CurrentType As Type = ThisType.BaseType
            Do While CurrentType IsNot Nothing
                Dim SimCoreProperty As System.Reflection.PropertyInfo = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
                If Not SimCoreProperty Is Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            Loop
            'Setup Read In Port
            Me.outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function

End Class ' In_SCI_T10

Class In_SCI_T20_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
        'Scan in State machine: State MachineZ_Status_OF inside State2 in SimTask T2 in task group SubS_P_SR_Non_4W_IF_2.F_SCI_Gen
        Dim DestCore As SySimFWK.OSimDeviceCore = Nothing
        UnBind()
        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.F_SCI_Gen")
            BindPort(DestCore, "outp", "T20in_Protocol_Error", ErrList)
        Next
    End Sub ' End Bind

    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("f3615a06-e956-4fe3-9211-bd25e6253944")
        Dim outp_port As Object = New OutputPort_outp("outp", Me, D)
        outp_port.SetStudioId("e496fe81-4d54-4a10-9cd6-c11a6c66cb52")
    End Sub ' New

    Public Class OutputPort_outp : Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(ByVal N As String, ByVal Core As SySimFWK.OSimDeviceCore, ByVal PortOwner As In_SCI_T20)
            MyBase.New(N, Core, PortOwner)
        End Sub ' New
    End Class

End Class ' In_SCI_T20_PulseButton_In_SubS_P_SR_Non_4W_IF_2
