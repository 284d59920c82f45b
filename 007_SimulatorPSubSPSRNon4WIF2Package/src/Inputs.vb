Imports SySimFWK
Imports EULYNX_Profile.Controls.InputComboBox
Imports System.ComponentModel


'''<summary>
'''This is the class of the device you are simulating. Class name and file must be identical.
'''Simulated devices implement the ISIMDevice interface and must have a the simulated class name specified by device name
'''under the SimulatorNamespace.DeviceTypes namespace
'''</summary>

<ToolboxItem(True)> _
Public Class In_Bl5_d19_PM2
    Inherits InputComboBox
    Implements OISimDevice

    '''<summary>
    '''Simulation Core
    '''</summary>
    Protected WithEvents SimCore As OSimDeviceCore

    '''<summary>
    '''Tooolip for SySim Network view
    '''</summary>
    <Category("SySim")> _
    <Description("Control Tooltip")> _
    Public Property SySimTooltip As String = "In_Bl5_d19_PM2:InputComboBox"

    Dim LastScanTime As TimeSpan

    '''<summary>
    '''Return the simulation core
    '''</summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_Bl5_d19_PM2_InputComboBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_Bl5_d19_PM2", Me)
            Dim lType As Type = Me.GetType
            Dim lBase As Type = lType.BaseType
            Do While lBase IsNot Nothing
                Dim lInfo As System.Reflection.PropertyInfo =
                        lBase.GetProperty("SimCore",
                                            System.Reflection.BindingFlags.NonPublic Or
                                            System.Reflection.BindingFlags.Public Or
                                            System.Reflection.BindingFlags.Instance Or
                                            System.Reflection.BindingFlags.IgnoreCase)
                If lInfo IsNot Nothing Then
                    lInfo.SetValue(Me, SimCore, Nothing)
                End If
                lBase = lBase.BaseType
            Loop
            outp = SimCore.GetOutPorts("outp")

        End If
        Return SimCore
    End Function

End Class

Public Class In_Bl5_d19_PM2n_InputComboBox_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

    '''<summary>
    '''Bind ports to connected devices outputs
    '''</summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)

        Dim DestCore As OSimDeviceCore = Nothing

        '''Always unbind before bind
        UnBind()

        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_5")
            BindPort(DestCore, "outp", "D32in_Ability_To_Move_PM2n_Non_Crucial", ErrList)
        Next
    End Sub

    Public Sub New(N As String, D As InputComboBox)
        MyBase.New(D, N) ''''''Do not Edit. Code is generated and regenerated
        SetStudioId("6dacadde-872e-4c90-9226-af4451cf5367")
        Dim outp As Object = New OutputPort_outp("outp", Me, DirectCast(D, In_Bl5_d19_PM2n)) ''''''Do not Edit. Code is generated and regenerated
        outp.SetStudioId("076cb693-5e8d-4903-a27c-9a2fa5a54cd7")
    End Sub
    '''<summary>
    ''' Simulation port for class OOutputPort(Of String)
    '''</summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)
        Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_Bl5_d19_PM2n)
            MyBase.New(N, Core, PortOwner) ''''''Do not Edit. Code is generated and regenerated
        End Sub


    End Class
End Class
'''<summary>
'''This is the class of the device you are simulating. Class name and file must be identical.
'''Simulated devices implement the ISIMDevice interface and must have a the simulated class name specified by device name
'''under the SimulatorNamespace.DeviceTypes namespace
'''</summary>

<ToolboxItem(True)> _
Public Class In_Bl5_d19_PM2n
    Inherits InputComboBox
    Implements OISimDevice

    '''<summary>
    '''Simulation Core
    '''</summary>
    Protected WithEvents SimCore As OSimDeviceCore

    '''<summary>
    '''Tooolip for SySim Network view
    '''</summary>
    <Category("SySim")> _
    <Description("Control Tooltip")> _
    Public Property SySimTooltip As String = "In_Bl5_d19_PM2n:InputComboBox"

    Dim LastScanTime As TimeSpan

    '''<summary>
    '''Return the simulation core
    '''</summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_Bl5_d19_PM2n_InputComboBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_Bl5_d19_PM2n", Me)
            Dim lType As Type = Me.GetType
            Dim lBase As Type = lType.BaseType
            Do While lBase IsNot Nothing
                Dim lInfo As System.Reflection.PropertyInfo =
                        lBase.GetProperty("SimCore",
                                            System.Reflection.BindingFlags.NonPublic Or
                                            System.Reflection.BindingFlags.Public Or
                                            System.Reflection.BindingFlags.Instance Or
                                            System.Reflection.BindingFlags.IgnoreCase)
                If lInfo IsNot Nothing Then
                    lInfo.SetValue(Me, SimCore, Nothing)
                End If
                lBase = lBase.BaseType
            Loop
            outp = SimCore.GetOutPorts("outp")

        End If
        Return SimCore
    End Function

End Class

Public Class In_Bl7_d30_InputComboBox_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

    '''<summary>
    '''Bind ports to connected devices outputs
    '''</summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)

        Dim DestCore As OSimDeviceCore = Nothing

        '''Always unbind before bind
        UnBind()

        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block7_1")
            BindPort(DestCore, "outp", "d2in_Move_Point", ErrList)
        Next
    End Sub

    Public Sub New(N As String, D As InputComboBox)
        MyBase.New(D, N) ''''''Do not Edit. Code is generated and regenerated
        SetStudioId("f581d97d-489c-4ecf-9ec1-7c5dfee38b37")
        Dim outp As Object = New OutputPort_outp("outp", Me, DirectCast(D, In_Bl7_d30)) ''''''Do not Edit. Code is generated and regenerated
        outp.SetStudioId("b3c8a46c-55e5-4d90-a588-3f20d2da4363")
    End Sub
    '''<summary>
    ''' Simulation port for class OOutputPort(Of String)
    '''</summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of String)
        Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_Bl7_d30)
            MyBase.New(N, Core, PortOwner) ''''''Do not Edit. Code is generated and regenerated
        End Sub


    End Class
End Class
'''<summary>
'''This is the class of the device you are simulating. Class name and file must be identical.
'''Simulated devices implement the ISIMDevice interface and must have a the simulated class name specified by device name
'''under the SimulatorNamespace.DeviceTypes namespace
'''</summary>

<ToolboxItem(True)> _
Public Class In_Bl7_d30
    Inherits InputComboBox
    Implements OISimDevice

    '''<summary>
    '''Simulation Core
    '''</summary>
    Protected WithEvents SimCore As OSimDeviceCore

    '''<summary>
    '''Tooolip for SySim Network view
    '''</summary>
    <Category("SySim")> _
    <Description("Control Tooltip")> _
    Public Property SySimTooltip As String = "In_Bl7_d30:InputComboBox"

    Dim LastScanTime As TimeSpan

    '''<summary>
    '''Return the simulation core
    '''</summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_Bl7_d30_InputComboBox_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_Bl7_d30", Me)
            Dim lType As Type = Me.GetType
            Dim lBase As Type = lType.BaseType
            Do While lBase IsNot Nothing
                Dim lInfo As System.Reflection.PropertyInfo =
                        lBase.GetProperty("SimCore",
                                            System.Reflection.BindingFlags.NonPublic Or
                                            System.Reflection.BindingFlags.Public Or
                                            System.Reflection.BindingFlags.Instance Or
                                            System.Reflection.BindingFlags.IgnoreCase)
                If lInfo IsNot Nothing Then
                    lInfo.SetValue(Me, SimCore, Nothing)
                End If
                lBase = lBase.BaseType
            Loop
            outp = SimCore.GetOutPorts("outp")

        End If
        Return SimCore
    End Function

End Class

Public Class In_Bl7_t30_PulseButton_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

    '''<summary>
    '''Bind ports to connected devices outputs
    '''</summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)

        Dim DestCore As OSimDeviceCore = Nothing

        '''Always unbind before bind
        UnBind()

        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block7_1")
            BindPort(DestCore, "outp", "t1in_Move_Point", ErrList)
        Next
    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N) ''''''Do not Edit. Code is generated and regenerated
        SetStudioId("338c1d2c-8335-4564-95ba-28d4fe91524e")
        Dim outp As Object = New OutputPort_outp("outp", Me, DirectCast(D, In_Bl7_t30)) ''''''Do not Edit. Code is generated and regenerated
        outp.SetStudioId("7b177b85-d142-462e-81d4-8e7c986ee4ba")
    End Sub
    '''<summary>
    ''' Simulation port for class OOutputPort(Of PulsedOut)
    '''</summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_Bl7_t30)
            MyBase.New(N, Core, PortOwner) ''''''Do not Edit. Code is generated and regenerated
        End Sub


    End Class
End Class
'''<summary>
'''This is the class of the device you are simulating. Class name and file must be identical.
'''Simulated devices implement the ISIMDevice interface and must have a the simulated class name specified by device name
'''under the SimulatorNamespace.DeviceTypes namespace
'''</summary>

<ToolboxItem(True)> _
Public Class In_Bl7_t30
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    '''<summary>
    '''Simulation Core
    '''</summary>
    Protected WithEvents SimCore As OSimDeviceCore

    '''<summary>
    '''Tooolip for SySim Network view
    '''</summary>
    <Category("SySim")> _
    <Description("Control Tooltip")> _
    Public Property SySimTooltip As String = "In_Bl7_t30:PulseButton"

    Dim LastScanTime As TimeSpan

    '''<summary>
    '''Return the simulation core
    '''</summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_Bl7_t30_PulseButton_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_Bl7_t30", Me)
            Dim lType As Type = Me.GetType
            Dim lBase As Type = lType.BaseType
            Do While lBase IsNot Nothing
                Dim lInfo As System.Reflection.PropertyInfo =
                        lBase.GetProperty("SimCore",
                                            System.Reflection.BindingFlags.NonPublic Or
                                            System.Reflection.BindingFlags.Public Or
                                            System.Reflection.BindingFlags.Instance Or
                                            System.Reflection.BindingFlags.IgnoreCase)
                If lInfo IsNot Nothing Then
                    lInfo.SetValue(Me, SimCore, Nothing)
                End If
                lBase = lBase.BaseType
            Loop
            outp = SimCore.GetOutPorts("outp")

        End If
        Return SimCore
    End Function

End Class

Public Class In_BL_2_2_d44_BoolSlider_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

    '''<summary>
    '''Bind ports to connected devices outputs
    '''</summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)

        Dim DestCore As OSimDeviceCore = Nothing

        '''Always unbind before bind
        UnBind()

        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_2_PM_1n_Crucial")
            BindPort(DestCore, "outp", "D36in_Con_Drive_Capability", ErrList)
        Next
    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N) ''''''Do not Edit. Code is generated and regenerated
        SetStudioId("425d165f-6b87-48c9-b066-fe06c5adc56a")
        Dim outp As Object = New OutputPort_outp("outp", Me, DirectCast(D, In_BL_2_2_d44)) ''''''Do not Edit. Code is generated and regenerated
        outp.SetStudioId("21a01ed9-1852-49c9-b0fb-f50de10835d1")
    End Sub
    '''<summary>
    ''' Simulation port for class OOutputPort(Of Boolean)
    '''</summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_BL_2_2_d44)
            MyBase.New(N, Core, PortOwner) ''''''Do not Edit. Code is generated and regenerated
        End Sub


    End Class
End Class
'''<summary>
'''This is the class of the device you are simulating. Class name and file must be identical.
'''Simulated devices implement the ISIMDevice interface and must have a the simulated class name specified by device name
'''under the SimulatorNamespace.DeviceTypes namespace
'''</summary>

<ToolboxItem(True)> _
Public Class In_BL_2_2_d44
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice

    '''<summary>
    '''Simulation Core
    '''</summary>
    Protected WithEvents SimCore As OSimDeviceCore

    '''<summary>
    '''Tooolip for SySim Network view
    '''</summary>
    <Category("SySim")> _
    <Description("Control Tooltip")> _
    Public Property SySimTooltip As String = "In_BL_2_2_d44:BoolSlider"

    Dim LastScanTime As TimeSpan

    '''<summary>
    '''Return the simulation core
    '''</summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_BL_2_2_d44_BoolSlider_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_BL_2_2_d44", Me)
            Dim lType As Type = Me.GetType
            Dim lBase As Type = lType.BaseType
            Do While lBase IsNot Nothing
                Dim lInfo As System.Reflection.PropertyInfo =
                        lBase.GetProperty("SimCore",
                                            System.Reflection.BindingFlags.NonPublic Or
                                            System.Reflection.BindingFlags.Public Or
                                            System.Reflection.BindingFlags.Instance Or
                                            System.Reflection.BindingFlags.IgnoreCase)
                If lInfo IsNot Nothing Then
                    lInfo.SetValue(Me, SimCore, Nothing)
                End If
                lBase = lBase.BaseType
            Loop
            outp = SimCore.GetOutPorts("outp")

        End If
        Return SimCore
    End Function

End Class

Public Class In_Bl_2_3_d44_BoolSlider_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

    '''<summary>
    '''Bind ports to connected devices outputs
    '''</summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)

        Dim DestCore As OSimDeviceCore = Nothing

        '''Always unbind before bind
        UnBind()

        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_3_PM_2_Non_Crucial")
            BindPort(DestCore, "outp", "D36in_Con_Drive_Capability", ErrList)
        Next
    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N) ''''''Do not Edit. Code is generated and regenerated
        SetStudioId("ff3b44b4-02a1-457d-bdb8-b4d1437c3e4e")
        Dim outp As Object = New OutputPort_outp("outp", Me, DirectCast(D, In_Bl_2_3_d44)) ''''''Do not Edit. Code is generated and regenerated
        outp.SetStudioId("3575835f-8e6e-4b60-bd5e-bced6d2424b9")
    End Sub
    '''<summary>
    ''' Simulation port for class OOutputPort(Of Boolean)
    '''</summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_Bl_2_3_d44)
            MyBase.New(N, Core, PortOwner) ''''''Do not Edit. Code is generated and regenerated
        End Sub


    End Class
End Class
'''<summary>
'''This is the class of the device you are simulating. Class name and file must be identical.
'''Simulated devices implement the ISIMDevice interface and must have a the simulated class name specified by device name
'''under the SimulatorNamespace.DeviceTypes namespace
'''</summary>

<ToolboxItem(True)> _
Public Class In_Bl_2_3_d44
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice

    '''<summary>
    '''Simulation Core
    '''</summary>
    Protected WithEvents SimCore As OSimDeviceCore

    '''<summary>
    '''Tooolip for SySim Network view
    '''</summary>
    <Category("SySim")> _
    <Description("Control Tooltip")> _
    Public Property SySimTooltip As String = "In_Bl_2_3_d44:BoolSlider"

    Dim LastScanTime As TimeSpan

    '''<summary>
    '''Return the simulation core
    '''</summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_Bl_2_3_d44_BoolSlider_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_Bl_2_3_d44", Me)
            Dim lType As Type = Me.GetType
            Dim lBase As Type = lType.BaseType
            Do While lBase IsNot Nothing
                Dim lInfo As System.Reflection.PropertyInfo =
                        lBase.GetProperty("SimCore",
                                            System.Reflection.BindingFlags.NonPublic Or
                                            System.Reflection.BindingFlags.Public Or
                                            System.Reflection.BindingFlags.Instance Or
                                            System.Reflection.BindingFlags.IgnoreCase)
                If lInfo IsNot Nothing Then
                    lInfo.SetValue(Me, SimCore, Nothing)
                End If
                lBase = lBase.BaseType
            Loop
            outp = SimCore.GetOutPorts("outp")

        End If
        Return SimCore
    End Function

End Class

Public Class In_BL_2_4_d44_BoolSlider_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

    '''<summary>
    '''Bind ports to connected devices outputs
    '''</summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)

        Dim DestCore As OSimDeviceCore = Nothing

        '''Always unbind before bind
        UnBind()

        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_4_PM_2n_Non_Crucial")
            BindPort(DestCore, "outp", "D36in_Con_Drive_Capability", ErrList)
        Next
    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N) ''''''Do not Edit. Code is generated and regenerated
        SetStudioId("89473c69-70a0-4f01-94a5-1b7df6a3fc61")
        Dim outp As Object = New OutputPort_outp("outp", Me, DirectCast(D, In_BL_2_4_d44)) ''''''Do not Edit. Code is generated and regenerated
        outp.SetStudioId("f2320da4-88b9-4460-8daf-720bc3ecdf2b")
    End Sub
    '''<summary>
    ''' Simulation port for class OOutputPort(Of Boolean)
    '''</summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_BL_2_4_d44)
            MyBase.New(N, Core, PortOwner) ''''''Do not Edit. Code is generated and regenerated
        End Sub


    End Class
End Class
'''<summary>
'''This is the class of the device you are simulating. Class name and file must be identical.
'''Simulated devices implement the ISIMDevice interface and must have a the simulated class name specified by device name
'''under the SimulatorNamespace.DeviceTypes namespace
'''</summary>

<ToolboxItem(True)> _
Public Class In_BL_2_4_d44
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice

    '''<summary>
    '''Simulation Core
    '''</summary>
    Protected WithEvents SimCore As OSimDeviceCore

    '''<summary>
    '''Tooolip for SySim Network view
    '''</summary>
    <Category("SySim")> _
    <Description("Control Tooltip")> _
    Public Property SySimTooltip As String = "In_BL_2_4_d44:BoolSlider"

    Dim LastScanTime As TimeSpan

    '''<summary>
    '''Return the simulation core
    '''</summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_BL_2_4_d44_BoolSlider_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_BL_2_4_d44", Me)
            Dim lType As Type = Me.GetType
            Dim lBase As Type = lType.BaseType
            Do While lBase IsNot Nothing
                Dim lInfo As System.Reflection.PropertyInfo =
                        lBase.GetProperty("SimCore",
                                            System.Reflection.BindingFlags.NonPublic Or
                                            System.Reflection.BindingFlags.Public Or
                                            System.Reflection.BindingFlags.Instance Or
                                            System.Reflection.BindingFlags.IgnoreCase)
                If lInfo IsNot Nothing Then
                    lInfo.SetValue(Me, SimCore, Nothing)
                End If
                lBase = lBase.BaseType
            Loop
            outp = SimCore.GetOutPorts("outp")

        End If
        Return SimCore
    End Function

End Class

Public Class In_EST_D20_BoolSlider_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

    '''<summary>
    '''Bind ports to connected devices outputs
    '''</summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)

        Dim DestCore As OSimDeviceCore = Nothing

        '''Always unbind before bind
        UnBind()

        For Each DestCore In Me.GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.F_EST_Gen")
            BindPort(DestCore, "outp", "D20in_Con_MDM_Used", ErrList)
        Next
    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
        MyBase.New(D, N) ''''''Do not Edit. Code is generated and regenerated
        SetStudioId("9905ddef-237c-44bf-9435-f749f363b8f9")
        Dim outp As Object = New OutputPort_outp("outp", Me, DirectCast(D, In_EST_D20)) ''''''Do not Edit. Code is generated and regenerated
        outp.SetStudioId("0fceb0a0-d593-4016-83de-aa3d92b14899")
    End Sub
    '''<summary>
    ''' Simulation port for class OOutputPort(Of Boolean)
    '''</summary>
    Public Class OutputPort_outp
        Inherits OOutputPort(Of Boolean)
        Sub New(N As String, Core As OSimDeviceCore, PortOwner As In_EST_D20)
            MyBase.New(N, Core, PortOwner) ''''''Do not Edit. Code is generated and regenerated
        End Sub


    End Class
End Class
'''<summary>
'''This is the class of the device you are simulating. Class name and file must be identical.
'''Simulated devices implement the ISIMDevice interface and must have a the simulated class name specified by device name
'''under the SimulatorNamespace.DeviceTypes namespace
'''</summary>

<ToolboxItem(True)> _
Public Class In_EST_D20
    Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
    Implements OISimDevice

    '''<summary>
    '''Simulation Core
    '''</summary>
    Protected WithEvents SimCore As OSimDeviceCore

    '''<summary>
    '''Tooolip for SySim Network view
    '''</summary>
    <Category("SySim")> _
    <Description("Control Tooltip")> _
    Public Property SySimTooltip As String = "In_EST_D20:BoolSlider"

    Dim LastScanTime As TimeSpan

    '''<summary>
    '''Return the simulation core
    '''</summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New In_EST_D20_BoolSlider_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.In_EST_D20", Me)
            Dim lType As Type = Me.GetType
            Dim lBase As Type = lType.BaseType
            Do While lBase IsNot Nothing
                Dim lInfo As System.Reflection.PropertyInfo =
                        lBase.GetProperty("SimCore",
                                            System.Reflection.BindingFlags.NonPublic Or
                                            System.Reflection.BindingFlags.Public Or
                                            System.Reflection.BindingFlags.Instance Or
                                            System.Reflection.BindingFlags.IgnoreCase)
                If lInfo IsNot Nothing Then
                    lInfo.SetValue(Me, SimCore, Nothing)
                End If
                lBase = lBase.BaseType
            Loop
            outp = SimCore.GetOutPorts("outp")

        End If
        Return SimCore
    End Function

End Class
