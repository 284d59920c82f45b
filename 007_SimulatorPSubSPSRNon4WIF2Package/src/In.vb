' Pairs on-screen input controls for a simulator subsystem with simulation cores that publish each
' control's value on a single output port named "outp". Each control builds its core lazily on the
' first GetSimCore call, passes that same core to every SimCore property found on its base types
' through reflection, and then fetches the "outp" port back from the core. Each core's constructor
' creates that port, typed String for combo boxes and Boolean for sliders. Its Bind method starts
' with UnBind and then connects "outp" to named input ports on every core registered under given
' block names.
Imports System.ComponentModel
Imports SySimFWK

<Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class In_Bl3_d10_PM1n
    Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox

    Implements SySimFWK.OISimDevice

    ''' <summary>
    ''' Stays Nothing until GetSimCore first runs; after that the same core instance is returned on
    ''' every call.
    ''' </summary>
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    ''' <summary>
    ''' The default tooltip is the control's class name and its base control kind joined by a colon;
    ''' the SySimTooltip property below reads and replaces it.
    ''' </summary>
    Dim _SySimTooltip As String = "In_Bl3_d10_PM1n:InputComboBox"

    ''' <summary>
    ''' Listed in the designer's property grid under the SySim category; nothing in this class reads
    ''' the stored value.
    ''' </summary>
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Dim LastScanTime As System.TimeSpan
    ''' <summary>
    ''' The core is created only when SimCore is Nothing, so every later call shares one core and
    ''' therefore one set of port bindings.
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The first argument becomes the core's name, the subsystem prefix followed by this
            ' control's class name; Me is handed in as the control the core stands for.
            SimCore = New In_Bl3_d10_PM1n_InputComboBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_Bl3_d10_PM1n", Me)

            Dim SimCoreProperty As System.Reflection.PropertyInfo
            Dim ThisType As Type = Me.GetType
            ' The walk starts one level up and climbs until BaseType returns Nothing after Object.
            ' At each level, a property named SimCore, matched regardless of case and public or
            ' not, receives the same core.
            Dim CurrentType As Type = ThisType.BaseType

            While CurrentType IsNot Nothing
                SimCoreProperty = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                ' A SimCore property found without a setter would make SetValue throw, so any such
                ' property on a base control must be writable.
                If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            End While

            ' The name must match the one the core's constructor gives its port, or this lookup
            ' will not return that port.
            outp = SimCore.GetOutPorts("outp")
        End If

        Return SimCore
    End Function

End Class

''' <summary>
''' Core for the In_Bl3_d10_PM2 combo box. It owns one String output port, and Bind routes that port
''' to three inputs.
''' </summary>
Public Class In_Bl3_d10_PM2_InputComboBox_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' Each loop binds outp to one named input on every core that GetAllSimCoreNamed returns for a
    ''' block name; a name with no matching core adds nothing. One value fans out to
    ''' D35in_PM_Position on Block_2_3_PM_2_Non_Crucial and to D24in_PM2_Non_Crucial_Position on
    ''' both Block_3 and Block_4.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim Core As SySimFWK.OSimDeviceCore = Nothing
        Me.UnBind()
        For Each Core In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_3_PM_2_Non_Crucial")
            Me.BindPort(Core, "outp", "D35in_PM_Position", ErrList)
        Next
        For Each Core In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_3")
            Me.BindPort(Core, "outp", "D24in_PM2_Non_Crucial_Position", ErrList)
        Next
        For Each Core In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_4")
            Me.BindPort(Core, "outp", "D24in_PM2_Non_Crucial_Position", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' MyBase.New takes the control first and the name second, the reverse of this constructor's
    ''' parameters. D is passed on to the port, whose constructor expects an In_Bl3_d10_PM2, so D
    ''' must be that control.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        MyBase.New(D, N)
        Me.SetStudioId("95a591b7-0a63-4771-ae02-51fffe57be76")
        ' The port is not kept in a field; the control later retrieves it with
        ' GetOutPorts("outp"), so this name is the lookup key. Declaring it As Object makes the
        ' SetStudioId call below late-bound.
        Dim outp As Object = New OutputPort_outp("outp", Me, D)
        outp.SetStudioId("b8540744-b290-49ba-bd0c-cd9722d58af5")
    End Sub
    ''' <summary>
    ''' String-typed output port whose owner must be the In_Bl3_d10_PM2 control.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of String)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_Bl3_d10_PM2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class In_Bl3_d10_PM2
    Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox

    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Dim _SySimTooltip As String = "In_Bl3_d10_PM2:InputComboBox"

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Dim LastScanTime As System.TimeSpan
    ''' <summary>
    ''' Follows the same lazy build, base-type propagation and port lookup as the other controls,
    ''' with its own core class and name.
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_Bl3_d10_PM2_InputComboBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_Bl3_d10_PM2", Me)

            Dim SimCoreProperty As System.Reflection.PropertyInfo
            Dim ThisType As Type = Me.GetType
            Dim CurrentType As Type = ThisType.BaseType

            While CurrentType IsNot Nothing
                SimCoreProperty = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            End While

            ' Fetches the String port created in the matching core's constructor.
            outp = SimCore.GetOutPorts("outp")
        End If

        Return SimCore
    End Function

End Class

''' <summary>
''' Core for the In_Bl3_d10_PM2n combo box, wired like the PM2 core but to the 2n block and the D25
''' inputs.
''' </summary>
Public Class In_Bl3_d10_PM2n_InputComboBox_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' Binds outp to D35in_PM_Position on Block_2_4_PM_2n_Non_Crucial and to
    ''' D25in_PM2n_Non_Crucial_Position on Block_3 and on Block_4. With one core under each name,
    ''' that makes three links.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim Core As SySimFWK.OSimDeviceCore = Nothing
        Me.UnBind()
        For Each Core In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_4_PM_2n_Non_Crucial")
            Me.BindPort(Core, "outp", "D35in_PM_Position", ErrList)
        Next
        For Each Core In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_3")
            Me.BindPort(Core, "outp", "D25in_PM2n_Non_Crucial_Position", ErrList)
        Next
        For Each Core In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_4")
            Me.BindPort(Core, "outp", "D25in_PM2n_Non_Crucial_Position", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' D must be an In_Bl3_d10_PM2n, because the port constructor below requires that control type.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        MyBase.New(D, N)
        Me.SetStudioId("26f42c5b-c18a-400a-a03f-0bfe6efbc539")
        ' Registered under the name "outp", which GetSimCore on the control uses to retrieve it.
        Dim outp As Object = New OutputPort_outp("outp", Me, D)
        outp.SetStudioId("bb11792a-4530-40b5-a267-99957df2a021")
    End Sub
    ''' <summary>
    ''' String-typed output port owned by the In_Bl3_d10_PM2n control.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of String)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_Bl3_d10_PM2n)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class In_Bl3_d10_PM2n
    Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox

    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Dim _SySimTooltip As String = "In_Bl3_d10_PM2n:InputComboBox"

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Dim LastScanTime As System.TimeSpan
    ''' <summary>
    ''' Same pattern as above. The core's name, SubS_P_SR_Non_4W_IF_2.In_Bl3_d10_PM2n, differs from
    ''' the control name only by the subsystem prefix.
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_Bl3_d10_PM2n_InputComboBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_Bl3_d10_PM2n", Me)

            Dim SimCoreProperty As System.Reflection.PropertyInfo
            Dim ThisType As Type = Me.GetType
            Dim CurrentType As Type = ThisType.BaseType

            While CurrentType IsNot Nothing
                SimCoreProperty = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            End While

            outp = SimCore.GetOutPorts("outp")
        End If

        Return SimCore
    End Function

End Class

''' <summary>
''' Core for the In_Bl3_d14 slider; unlike the combo-box cores, its port carries a Boolean.
''' </summary>
Public Class In_Bl3_d14_BoolSlider_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' Only one target name is used, so outp reaches D29in_Con_Use_Unintended_Position on each core
    ''' named Block_3 and nothing else.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim Core As SySimFWK.OSimDeviceCore = Nothing
        Me.UnBind()
        For Each Core In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_3")
            Me.BindPort(Core, "outp", "D29in_Con_Use_Unintended_Position", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' Takes a BoolSlider rather than an InputComboBox. The port constructor needs the more
    ''' specific In_Bl3_d14, so D must be that control.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("6ef1e74d-198f-4e4c-ac8b-54196f5536de")
        Dim outp As Object = New OutputPort_outp("outp", Me, D)
        outp.SetStudioId("02023ad6-1987-423d-99ed-19ae80e9fbf0")
    End Sub
    ''' <summary>
    ''' Boolean-typed output port owned by the In_Bl3_d14 slider.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Boolean)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_Bl3_d14)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class In_Bl3_d14
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider

    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Dim _SySimTooltip As String = "In_Bl3_d14:BoolSlider"

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Dim LastScanTime As System.TimeSpan
    ''' <summary>
    ''' Creates and propagates the core once. It then resolves the Boolean "outp" port, which the
    ''' core's Bind connects to Block_3.
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_Bl3_d14_BoolSlider_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_Bl3_d14", Me)

            Dim SimCoreProperty As System.Reflection.PropertyInfo
            Dim ThisType As Type = Me.GetType
            Dim CurrentType As Type = ThisType.BaseType

            While CurrentType IsNot Nothing
                SimCoreProperty = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            End While

            outp = SimCore.GetOutPorts("outp")
        End If

        Return SimCore
    End Function

End Class

''' <summary>
''' Core for the In_BL5_d18 slider, publishing one Boolean to Block_5.
''' </summary>
Public Class In_BL5_d18_BoolSlider_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' Links outp to D33in_Internal_Trigger_Ability_To_Move_Point_Available on every core named
    ''' Block_5; other blocks never receive this value.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim Core As SySimFWK.OSimDeviceCore = Nothing
        Me.UnBind()
        For Each Core In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_5")
            Me.BindPort(Core, "outp", "D33in_Internal_Trigger_Ability_To_Move_Point_Available", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' D must be an In_BL5_d18 slider, because the port constructor is declared with that type.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N)
        Me.SetStudioId("da4b4abb-a1ec-4bdc-a3fa-f96b2cdfe7b8")
        Dim outp As Object = New OutputPort_outp("outp", Me, D)
        outp.SetStudioId("9c109af6-e6b4-4f31-be53-0c3e73fb1e1b")
    End Sub
    ''' <summary>
    ''' Boolean-typed output port owned by the In_BL5_d18 control.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of Boolean)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_BL5_d18)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class In_BL5_d18
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider

    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Dim _SySimTooltip As String = "In_BL5_d18:BoolSlider"

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Dim LastScanTime As System.TimeSpan
    ''' <summary>
    ''' The core name passed here, SubS_P_SR_Non_4W_IF_2.In_BL5_d18, keeps the capitalised BL of the
    ''' control's class name.
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_BL5_d18_BoolSlider_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_BL5_d18", Me)

            Dim SimCoreProperty As System.Reflection.PropertyInfo
            Dim ThisType As Type = Me.GetType
            Dim CurrentType As Type = ThisType.BaseType

            While CurrentType IsNot Nothing
                SimCoreProperty = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            End While

            outp = SimCore.GetOutPorts("outp")
        End If

        Return SimCore
    End Function

End Class

''' <summary>
''' Core for the In_Bl5_d19_PM1 combo box, feeding a single String input on Block_5.
''' </summary>
Public Class In_Bl5_d19_PM1_InputComboBox_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' Binds outp to D29in_Ability_To_Move_PM1_Crucial on each core named Block_5. The Bl3_d14 core
    ''' also targets a D29in port, but that one is on Block_3 and is a different port.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim Core As SySimFWK.OSimDeviceCore = Nothing
        Me.UnBind()
        For Each Core In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_5")
            Me.BindPort(Core, "outp", "D29in_Ability_To_Move_PM1_Crucial", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' D must be an In_Bl5_d19_PM1, because the nested port's constructor is declared with that
    ''' owner type.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        MyBase.New(D, N)
        Me.SetStudioId("88b49ebc-d93e-4996-8c69-0e8ab1bb3e17")
        Dim outp As Object = New OutputPort_outp("outp", Me, D)
        outp.SetStudioId("50230f9c-f932-42ac-8a7a-c59c8815b562")
    End Sub
    ''' <summary>
    ''' String-typed output port owned by the In_Bl5_d19_PM1 control.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of String)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_Bl5_d19_PM1)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class In_Bl5_d19_PM1
    Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox

    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Dim _SySimTooltip As String = "In_Bl5_d19_PM1:InputComboBox"

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Dim LastScanTime As System.TimeSpan
    ''' <summary>
    ''' Builds the Bl5_d19_PM1 core on first use and then fetches its String port by name.
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_Bl5_d19_PM1_InputComboBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_Bl5_d19_PM1", Me)

            Dim SimCoreProperty As System.Reflection.PropertyInfo
            Dim ThisType As Type = Me.GetType
            Dim CurrentType As Type = ThisType.BaseType

            While CurrentType IsNot Nothing
                SimCoreProperty = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            End While

            outp = SimCore.GetOutPorts("outp")
        End If

        Return SimCore
    End Function

End Class

''' <summary>
''' Core for the In_Bl5_d19_PM1n combo box; its only consumer is Block_5.
''' </summary>
Public Class In_Bl5_d19_PM1n_InputComboBox_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' Links outp to D30in_Ability_To_Move_PM1n_Crucial on every Block_5 core; the PM1 core's Bind
    ''' uses D29in on the same block.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim Core As SySimFWK.OSimDeviceCore = Nothing
        Me.UnBind()
        For Each Core In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_5")
            Me.BindPort(Core, "outp", "D30in_Ability_To_Move_PM1n_Crucial", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' D must be an In_Bl5_d19_PM1n, the owner type the port constructor expects.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        MyBase.New(D, N)
        Me.SetStudioId("4a13c037-00a0-4cd0-b9d1-4b9d5e92c818")
        Dim outp As Object = New OutputPort_outp("outp", Me, D)
        outp.SetStudioId("e1213119-fb6a-4ab6-8a18-c8138549f6c2")
    End Sub
    ''' <summary>
    ''' String-typed output port owned by the In_Bl5_d19_PM1n control.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of String)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_Bl5_d19_PM1n)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class In_Bl5_d19_PM1n
    Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox

    Implements SySimFWK.OISimDevice

    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Dim _SySimTooltip As String = "In_Bl5_d19_PM1n:InputComboBox"

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property

    Dim LastScanTime As System.TimeSpan
    ''' <summary>
    ''' Same lazy build and propagation. This control's core name ends in In_Bl5_d19_PM1n, which
    ''' sets it apart from the PM1 control's core.
    ''' </summary>
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_Bl5_d19_PM1n_InputComboBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_Bl5_d19_PM1n", Me)

            Dim SimCoreProperty As System.Reflection.PropertyInfo
            Dim ThisType As Type = Me.GetType
            Dim CurrentType As Type = ThisType.BaseType

            While CurrentType IsNot Nothing
                SimCoreProperty = CurrentType.GetProperty("SimCore", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            End While

            outp = SimCore.GetOutPorts("outp")
        End If

        Return SimCore
    End Function

End Class

''' <summary>
''' Core for the In_Bl5_d19_PM2 combo box, feeding one String input on Block_5.
''' </summary>
Public Class In_Bl5_d19_PM2_InputComboBox_In_SubS_P_SR_Non_4W_IF_2
    Inherits SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' Links outp to D31in_Ability_To_Move_PM2_Non_Crucial on each Block_5 core. Together with the
    ''' PM1 and PM1n cores, this uses D29in, D30in and D31in on that block.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim Core As SySimFWK.OSimDeviceCore = Nothing
        Me.UnBind()
        For Each Core In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_5")
            Me.BindPort(Core, "outp", "D31in_Ability_To_Move_PM2_Non_Crucial", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' D must be an In_Bl5_d19_PM2, because the port constructor below takes that type as its
    ''' owner.
    ''' </summary>
    Public Sub New(N As String, D As EULYNX_Profile.Controls.InputComboBox.InputComboBox)
        MyBase.New(D, N)
        Me.SetStudioId("440f4755-1513-472a-bc50-279c638aa3cd")
        ' The port is reachable afterwards only through the core's GetOutPorts("outp"), so the
        ' name must stay "outp".
        Dim outp As Object = New OutputPort_outp("outp", Me, D)
        outp.SetStudioId("c892dade-220e-4eb3-973c-a0aebea8075a")
    End Sub
    ''' <summary>
    ''' String-typed output port owned by the In_Bl5_d19_PM2 control.
    ''' </summary>
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of String)

        Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As In_Bl5_d19_PM2)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
