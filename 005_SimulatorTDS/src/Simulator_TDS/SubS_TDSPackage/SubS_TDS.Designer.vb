Imports SySimFWK

Imports EULYNX_Profile.Controls.BoolSlider
Imports EULYNX_Profile.Controls.InputComboBox
Imports EULYNX_Profile.Controls.InputIntegerBox

Namespace Simulator_TDS.SubS_TDSPackage

''' <summary>
''' BoolSlider D25 
''' </summary>

<System.ComponentModel.ToolboxItem(True)> Public Class D25
    Inherits BoolSlider
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "D25:BoolSlider"

    Private LastScanTime As TimeSpan

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String Implements OISimDevice.SySimTooltip
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            'Create and add SimCore
            SimCore = New D25_BoolSlider_In_SubS_TDS("SubS_TDS.D25", Me)
            'Add SimCore to control
            Dim pi As System.Reflection.PropertyInfo
            Dim bt As Type
            Dim tp As Type
            tp = Me.GetType()
            bt = tp.BaseType
            While Not (bt Is Nothing)
                pi = bt.GetProperty("SimCore", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)
                If Not (pi Is Nothing) Then
                    pi.SetValue(Me, SimCore)
                End If
                bt = bt.BaseType
            End While

            'END Add SimCore to control 
            'Port Referencies
            outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of Boolean))

            'END Port Referencies

        End If
        Return SimCore
    End Function

End Class

Public Class D26_BoolSlider_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Sub New(ByVal N As String, ByVal D As BoolSlider)
        MyBase.New(D, N)
        MyBase.SetStudioId("5dfb7df5-62cd-4b38-9efe-1ebd53c6e4e7")
        'Add Output outp if not exists
        Dim og = New OutputPort_outp("outp", Me, D)
        og.SetStudioId("f54ad6ca-b037-4fa1-8b97-2a79efa9a913")
    End Sub
    Public Overrides Sub Bind(ErrList As OErrorList)
        'Bind All connected devices/ports
        Dim Ci As OSimDeviceCore = Nothing
        UnBind()

        For Each Ci In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1")
            'Control Wrapper:BoolSlider-updated
            'On Port:connected:"outp"-inmp-False
            'To in source code of Control Core In Scanmode:AsOutPort_Active 'previous decision
            MyBase.BindPort(Ci, "outp", "D26in_Con_Variant_A_is_used", ErrList)
        Next

        For Each Ci In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F4")
            'Control Wrapper:BoolSlider-updated
            'On Port:connected:"outp"-inmp-False
            'To in source code of Control Core In Scanmode:AsOutPort_Active 'previous decision
            MyBase.BindPort(Ci, "outp", "D26in_Con_Variant_A_is_used", ErrList)
        Next

    End Sub


    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        'Only Custom Format
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As D26)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class


End Class

''' <summary>
''' BoolSlider D26 
''' </summary>

<System.ComponentModel.ToolboxItem(True)> Public Class D26
    Inherits BoolSlider
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "D26:BoolSlider"

    Private LastScanTime As TimeSpan

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String Implements OISimDevice.SySimTooltip
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            'Create and add SimCore
            SimCore = New D26_BoolSlider_In_SubS_TDS("SubS_TDS.D26", Me)
            'Add SimCore to control
            Dim pi As System.Reflection.PropertyInfo
            Dim bt As Type
            Dim tp As Type
            tp = Me.GetType()
            bt = tp.BaseType
            While Not (bt Is Nothing)
                pi = bt.GetProperty("SimCore", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)
                If Not (pi Is Nothing) Then
                    pi.SetValue(Me, SimCore)
                End If
                bt = bt.BaseType
            End While

            'END Add SimCore to control 
            'Port Referencies
            outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of Boolean))

            'END Port Referencies

        End If
        Return SimCore
    End Function

End Class

Public Class D28_InputIntegerBox_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Sub New(ByVal N As String, ByVal D As InputIntegerBox)
        MyBase.New(D, N)
        MyBase.SetStudioId("8efd2cee-e4d0-455d-b008-f900647822c4")
        'Add Output outp if not exists
        Dim og = New OutputPort_outp("outp", Me, D)
        og.SetStudioId("cfcd919a-d6d1-4a98-ad8e-996933f35a3e")
    End Sub
    Public Overrides Sub Bind(ErrList As OErrorList)
        'Bind All connected devices/ports
        Dim Ci As OSimDeviceCore = Nothing
        UnBind()

        For Each Ci In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1")
            'Control Wrapper:InputIntegerBox-updated
            'On Port:t_Delay_Of_Notification_Of_Availability"inmp-0-False
            'To:t-Delay-Of-Notification-Of-Availability in source code of Control Core Recheck: AsInPort:t_Delay_Of_Notification_Of_Availability
            MyBase.BindPort(Ci, "outp", "D28in_Con_t_Delay_Of_Notification_Of_Availability", ErrList)
        Next

        For Each Ci In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F6")
            'Control Wrapper:InputIntegerBox-updated
            'On Port:t_Delay_Of_Notification_Of_Availability"inmp-0-False
            'To:t-Delay-Of-Notification-Of-Availability in source code of Control Core Recheck: AsInPort:t_Delay_Of_Notification_Of_Availability
            MyBase.BindPort(Ci, "outp", "D28in_Con_t_Delay_Of_Notification_Of_Availability", ErrList)
        Next

    End Sub


    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)
        'Only Custom Format
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As D28)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class


End Class

''' <summary>
''' InputIntegerBox D28 
''' </summary>

<System.ComponentModel.ToolboxItem(True)> Public Class D28
    Inherits InputIntegerBox
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "D28:InputIntegerBox"

    Private LastScanTime As TimeSpan

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String Implements OISimDevice.SySimTooltip
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            'Create and add SimCore
            SimCore = New D28_InputIntegerBox_In_SubS_TDS("SubS_TDS.D28", Me)
            'Add SimCore to control
            Dim pi As System.Reflection.PropertyInfo
            Dim bt As Type
            Dim tp As Type
            tp = Me.GetType()
            bt = tp.BaseType
            While Not (bt Is Nothing)
                pi = bt.GetProperty("SimCore", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)
                If Not (pi Is Nothing) Then
                    pi.SetValue(Me, SimCore)
                End If
                bt = bt.BaseType
            End While

            'END Add SimCore to control 
            'Port Referencies
            outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of Integer))

            'END Port Referencies

        End If
        Return SimCore
    End Function

End Class

Public Class D29_InputIntegerBox_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Sub New(ByVal N As String, ByVal D As InputIntegerBox)
        MyBase.New(D, N)
        MyBase.SetStudioId("0679e573-4979-44f1-b2be-161b7bcd1192")
        'Add Output outp if not exists
        Dim og = New OutputPort_outp("outp", Me, D)
        og.SetStudioId("f622f7aa-d680-48fa-946b-1b0ed0c4ee1f")
    End Sub
    Public Overrides Sub Bind(ErrList As OErrorList)
        'Bind All connected devices/ports
        Dim Ci As OSimDeviceCore = Nothing
        UnBind()

        For Each Ci In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F6")
            'Control Wrapper:InputIntegerBox-updated
            'On Port:t_Inhibition_Time"inmp-0-False
            'To:t-Inhibition-Time in source code of Control Core Recheck: AsInPort:t_Inhibition_Time
            MyBase.BindPort(Ci, "outp", "D29in_Con_t_Inhibition_Time", ErrList)
        Next

    End Sub


    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)
        'Only Custom Format
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As D29)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class


End Class

''' <summary>
''' InputIntegerBox D29 
''' </summary>

<System.ComponentModel.ToolboxItem(True)> Public Class D29
    Inherits InputIntegerBox
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "D29:InputIntegerBox"

    Private LastScanTime As TimeSpan

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String Implements OISimDevice.SySimTooltip
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            'Create and add SimCore
            SimCore = New D29_InputIntegerBox_In_SubS_TDS("SubS_TDS.D29", Me)
            'Add SimCore to control
            Dim pi As System.Reflection.PropertyInfo
            Dim bt As Type
            Dim tp As Type
            tp = Me.GetType()
            bt = tp.BaseType
            While Not (bt Is Nothing)
                pi = bt.GetProperty("SimCore", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)
                If Not (pi Is Nothing) Then
                    pi.SetValue(Me, SimCore)
                End If
                bt = bt.BaseType
            End While

            'END Add SimCore to control 
            'Port Referencies
            outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of Integer))

            'END Port Referencies

        End If
        Return SimCore
    End Function

End Class

Public Class D30_InputIntegerBox_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Sub New(ByVal N As String, ByVal D As InputIntegerBox)
        MyBase.New(D, N)
        MyBase.SetStudioId("db0d07e2-73a3-49f3-bd1f-6c73d64bcc77")
        'Add Output outp if not exists
        Dim og = New OutputPort_outp("outp", Me, D)
        og.SetStudioId("e5f6f958-f513-40b5-98c3-2629efd4a98d")
    End Sub
    Public Overrides Sub Bind(ErrList As OErrorList)
        'Bind All connected devices/ports
        Dim Ci As OSimDeviceCore = Nothing
        UnBind()

        For Each Ci In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F7")
            'Control Wrapper:InputIntegerBox-updated
            'On Port:t_Max_FC_P_or_FC_P_A"inmp-0-False
            'To:t-Max-FC-P-or-FC-P-A in source code of Control Core Recheck: AsInPort:t_Max_FC_P_or_FC_P_A
            MyBase.BindPort(Ci, "outp", "D30in_Con_t_Max_FC_P_or_FC_P_A", ErrList)
        Next

    End Sub


    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)
        'Only Custom Format
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As D30)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class


End Class

''' <summary>
''' InputIntegerBox D30 
''' </summary>

<System.ComponentModel.ToolboxItem(True)> Public Class D30
    Inherits InputIntegerBox
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "D30:InputIntegerBox"

    Private LastScanTime As TimeSpan

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String Implements OISimDevice.SySimTooltip
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            'Create and add SimCore
            SimCore = New D30_InputIntegerBox_In_SubS_TDS("SubS_TDS.D30", Me)
            'Add SimCore to control
            Dim pi As System.Reflection.PropertyInfo
            Dim bt As Type
            Dim tp As Type
            tp = Me.GetType()
            bt = tp.BaseType
            While Not (bt Is Nothing)
                pi = bt.GetProperty("SimCore", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)
                If Not (pi Is Nothing) Then
                    pi.SetValue(Me, SimCore)
                End If
                bt = bt.BaseType
            End While

            'END Add SimCore to control 
            'Port Referencies
            outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of Integer))

            'END Port Referencies

        End If
        Return SimCore
    End Function

End Class

Public Class D31_InputIntegerBox_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Sub New(ByVal N As String, ByVal D As InputIntegerBox)
        MyBase.New(D, N)
        MyBase.SetStudioId("6ca3a6cc-c972-4d99-8db2-e4a89ae97c89")
        'Add Output outp if not exists
        Dim og = New OutputPort_outp("outp", Me, D)
        og.SetStudioId("9caf75ea-69ae-4625-9c60-8d429712a0f8")
    End Sub
    Public Overrides Sub Bind(ErrList As OErrorList)
        'Bind All connected devices/ports
        Dim Ci As OSimDeviceCore = Nothing
        UnBind()

        For Each Ci In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F7")
            'Control Wrapper:InputIntegerBox-updated
            'On Port:t_Min_FC_P_or_FC_P_A"inmp-0-False
            'To:t-Min-FC-P-or-FC-P-A in source code of Control Core Recheck: AsInPort:t_Min_FC_P_or_FC_P_A
            MyBase.BindPort(Ci, "outp", "D31in_Con_t_Min_FC_P_or_FC_P_A", ErrList)
        Next

    End Sub


    Public Class OutputPort_outp
        Inherits OOutputPort(Of Integer)
        'Only Custom Format
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As D31)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class


End Class

''' <summary>
''' InputIntegerBox D31 
''' </summary>

<System.ComponentModel.ToolboxItem(True)> Public Class D31
    Inherits InputIntegerBox
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "D31:InputIntegerBox"

    Private LastScanTime As TimeSpan

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String Implements OISimDevice.SySimTooltip
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            'Create and add SimCore
            SimCore = New D31_InputIntegerBox_In_SubS_TDS("SubS_TDS.D31", Me)
            'Add SimCore to control
            Dim pi As System.Reflection.PropertyInfo
            Dim bt As Type
            Dim tp As Type
            tp = Me.GetType()
            bt = tp.BaseType
            While Not (bt Is Nothing)
                pi = bt.GetProperty("SimCore", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)
                If Not (pi Is Nothing) Then
                    pi.SetValue(Me, SimCore)
                End If
                bt = bt.BaseType
            End While

            'END Add SimCore to control 
            'Port Referencies
            outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of Integer))

            'END Port Referencies

        End If
        Return SimCore
    End Function

End Class

Public Class D32_AC_BoolSlider_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Sub New(ByVal N As String, ByVal D As BoolSlider)
        MyBase.New(D, N)
        MyBase.SetStudioId("c7fcdd7d-2933-49f7-95bb-9203066fa0f0")
        'Add Output outp if not exists
        Dim og = New OutputPort_outp("outp", Me, D)
        og.SetStudioId("cbfabe7f-798b-487f-acb3-735ac9474c8e")
    End Sub
    Public Overrides Sub Bind(ErrList As OErrorList)
        'Bind All connected devices/ports
        Dim Ci As OSimDeviceCore = Nothing
        UnBind()

        For Each Ci In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1")
            'Control Wrapper:BoolSlider-updated
            'On Port:connected:"outp"-inmp-False
            'To in source code of Control Core In Scanmode:AsOutPort_Active 'previous decision
            MyBase.BindPort(Ci, "outp", "D32in_Critical_Failure_TVPS", ErrList)
        Next

        For Each Ci In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F4")
            'Control Wrapper:BoolSlider-updated
            'On Port:connected:"outp"-inmp-False
            'To in source code of Control Core In Scanmode:AsOutPort_Active 'previous decision
            MyBase.BindPort(Ci, "outp", "D32in_Critical_Failure_TVPS", ErrList)
        Next

        For Each Ci In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F6")
            'Control Wrapper:BoolSlider-updated
            'On Port:connected:"outp"-inmp-False
            'To in source code of Control Core In Scanmode:AsOutPort_Active 'previous decision
            MyBase.BindPort(Ci, "outp", "D32in_Critical_Failure_TVPS", ErrList)
        Next

        For Each Ci In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F7")
            'Control Wrapper:BoolSlider-updated
            'On Port:connected:"outp"-inmp-False
            'To in source code of Control Core In Scanmode:AsOutPort_Active 'previous decision
            MyBase.BindPort(Ci, "outp", "D32in_Critical_Failure_TVPS", ErrList)
        Next

    End Sub


    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        'Only Custom Format
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As D32_AC)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class


End Class

''' <summary>
''' BoolSlider D32_AC 
''' </summary>

<System.ComponentModel.ToolboxItem(True)> Public Class D32_AC
    Inherits BoolSlider
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "D32_AC:BoolSlider"

    Private LastScanTime As TimeSpan

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String Implements OISimDevice.SySimTooltip
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            'Create and add SimCore
            SimCore = New D32_AC_BoolSlider_In_SubS_TDS("SubS_TDS.D32_AC", Me)
            'Add SimCore to control
            Dim pi As System.Reflection.PropertyInfo
            Dim bt As Type
            Dim tp As Type
            tp = Me.GetType()
            bt = tp.BaseType
            While Not (bt Is Nothing)
                pi = bt.GetProperty("SimCore", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)
                If Not (pi Is Nothing) Then
                    pi.SetValue(Me, SimCore)
                End If
                bt = bt.BaseType
            End While

            'END Add SimCore to control 
            'Port Referencies
            outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of Boolean))

            'END Port Referencies

        End If
        Return SimCore
    End Function

End Class

Public Class D32_TC_BoolSlider_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Sub New(ByVal N As String, ByVal D As BoolSlider)
        MyBase.New(D, N)
        MyBase.SetStudioId("87318a27-26df-4141-bc93-aedab6bc44d9")
        'Add Output outp if not exists
        Dim og = New OutputPort_outp("outp", Me, D)
        og.SetStudioId("2e97e67a-df1f-4383-ba7b-afef945f1ead")
    End Sub
    Public Overrides Sub Bind(ErrList As OErrorList)
        'Bind All connected devices/ports
        Dim Ci As OSimDeviceCore = Nothing
        UnBind()

        For Each Ci In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F11")
            'Control Wrapper:BoolSlider-updated
            'On Port:connected:"outp"-inmp-False
            'To in source code of Control Core In Scanmode:AsOutPort_Active 'previous decision
            MyBase.BindPort(Ci, "outp", "D32in_Critical_Failure_TVPS", ErrList)
        Next

    End Sub


    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        'Only Custom Format
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As D32_TC)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class


End Class

''' <summary>
''' BoolSlider D32_TC 
''' </summary>

<System.ComponentModel.ToolboxItem(True)> Public Class D32_TC
    Inherits BoolSlider
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private _SySimTooltip As String = "D32_TC:BoolSlider"

    Private LastScanTime As TimeSpan

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String Implements OISimDevice.SySimTooltip
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            'Create and add SimCore
            SimCore = New D32_TC_BoolSlider_In_SubS_TDS("SubS_TDS.D32_TC", Me)
            'Add SimCore to control
            Dim pi As System.Reflection.PropertyInfo
            Dim bt As Type
            Dim tp As Type
            tp = Me.GetType()
            bt = tp.BaseType
            While Not (bt Is Nothing)
                pi = bt.GetProperty("SimCore", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)
                If Not (pi Is Nothing) Then
                    pi.SetValue(Me, SimCore)
                End If
                bt = bt.BaseType
            End While

            'END Add SimCore to control 
            'Port Referencies
            outp = CType(SimCore.GetOutPorts("outp"), OOutputPort(Of Boolean))

            'END Port Referencies

        End If
        Return SimCore
    End Function

End Class

Public Class D35_Mode_InputComboBox_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Sub New(ByVal N As String, ByVal D As InputComboBox)
        MyBase.New(D, N)
        MyBase.SetStudioId("58a7cc8b-343b-418b-9af1-f401ab3a75f8")
        'Add Output outp if not exists
        Dim og = New OutputPort_outp("outp", Me, D)
        og.SetStudioId("d53f6819-c051-41e3-8823-af5fd857ed83")
    End Sub
    Public Overrides Sub Bind(ErrList As OErrorList)
        'Bind All connected devices/ports
        Dim Ci As OSimDeviceCore = Nothing
        UnBind()

        For Each Ci In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F9")
            'Control Wrapper:InputComboBox-updated
            'On Port:Mode_Of_FC"inmp-String-False
            'To:Mode-Of-FC in source code of Control Core Recheck: AsInPort:Mode_Of_FC
            MyBase.BindPort(Ci, "outp", "D35in_Mode_Of_FC", ErrList)
        Next

    End Sub


    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)
        'Only Custom Format
        Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As D35_Mode)
            MyBase.New(N, Core, PortOwner)
        End Sub

    End Class


End Class

End Namespace
