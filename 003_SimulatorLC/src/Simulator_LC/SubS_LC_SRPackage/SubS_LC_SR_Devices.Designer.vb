Namespace Simulator_LC.SubS_LC_SRPackage
    Public Class T47in_Con_Other_PDI_Version_Available_PulseButton_In_SubS_LC_SR
        Inherits SySimFWK.OSimDeviceCore
        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim CandidateCore As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each CandidateCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LC_SR.S_SCI")
                MyBase.BindPort(CandidateCore, "outp", "T47in_Con_Other_PDI_Version_Available", ErrList)
            Next
        End Sub
        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            MyBase.SetStudioId("8fb69b79-97e2-403f-b7fe-326de2c2600d")
            Dim outp As Object = New OutputPort_outp("outp", Me, D)
            outp.SetStudioId("a9e7e64f-f486-4db1-94bb-9ed81977a37c")
        End Sub
        Public Class OutputPort_outp
            Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As T47in_Con_Other_PDI_Version_Available)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class
    <System.ComponentModel.ToolboxItem(True)>
    Partial Public Class T47in_Con_Other_PDI_Version_Available
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements SySimFWK.OISimDevice
        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
        <System.ComponentModel.Category("SySim")>
        <System.ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "T47in_Con_Other_PDI_Version_Available:PulseButton"
        Private LastScanTime As TimeSpan
        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            If (SimCore) Is Nothing Then
                SimCore = New T47in_Con_Other_PDI_Version_Available_PulseButton_In_SubS_LC_SR("SubS_LC_SR.T47in_Con_Other_PDI_Version_Available", Me)
                Dim ClassType As Type = Me.GetType()
                Dim BaseType As Type = ClassType.BaseType
                Do While BaseType IsNot Nothing
                    Dim SimCoreProperty As System.Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If SimCoreProperty IsNot Nothing Then
                        SimCoreProperty.SetValue(Me, SimCore, Nothing)
                    End If
                    BaseType = BaseType.BaseType
                Loop
                outp = SimCore.GetOutPorts("outp")
            End If
            Return (SimCore)
        End Function
    End Class
    Public Class T48in_Disable_Or_Disconnect_PDI_EfeS_PulseButton_In_SubS_LC_SR
        Inherits SySimFWK.OSimDeviceCore
        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim CandidateCore As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each CandidateCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LC_SR.S_SCI")
                MyBase.BindPort(CandidateCore, "outp", "T48in_Disable_Or_Disconnect_PDI_EfeS", ErrList)
            Next
        End Sub
        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            MyBase.SetStudioId("2e1758d6-dba9-4333-88de-897be1f9dbf0")
            Dim outp As Object = New OutputPort_outp("outp", Me, D)
            outp.SetStudioId("09ccc75a-1176-45c6-9428-c2124474548b")
        End Sub
        Public Class OutputPort_outp
            Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As T48in_Disable_Or_Disconnect_PDI_EfeS)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class
    <System.ComponentModel.ToolboxItem(True)>
    Partial Public Class T48in_Disable_Or_Disconnect_PDI_EfeS
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements SySimFWK.OISimDevice
        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
        <System.ComponentModel.Category("SySim")>
        <System.ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "T48in_Disable_Or_Disconnect_PDI_EfeS:PulseButton"
        Private LastScanTime As TimeSpan
        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            If (SimCore) Is Nothing Then
                SimCore = New T48in_Disable_Or_Disconnect_PDI_EfeS_PulseButton_In_SubS_LC_SR("SubS_LC_SR.T48in_Disable_Or_Disconnect_PDI_EfeS", Me)
                Dim ClassType As Type = Me.GetType()
                Dim BaseType As Type = ClassType.BaseType
                Do While BaseType IsNot Nothing
                    Dim SimCoreProperty As System.Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If SimCoreProperty IsNot Nothing Then
                        SimCoreProperty.SetValue(Me, SimCore, Nothing)
                    End If
                    BaseType = BaseType.BaseType
                Loop
                outp = SimCore.GetOutPorts("outp")
            End If
            Return (SimCore)
        End Function
    End Class
    Public Class T49in_Enable_Or_Connect_PDI_EfeS_PulseButton_In_SubS_LC_SR
        Inherits SySimFWK.OSimDeviceCore
        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim CandidateCore As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each CandidateCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LC_SR.S_SCI")
                MyBase.BindPort(CandidateCore, "outp", "T49in_Enable_Or_Connect_PDI_EfeS", ErrList)
            Next
        End Sub
        Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
            MyBase.New(D, N)
            MyBase.SetStudioId("1098740c-2054-4440-9630-78c4f95edd27")
            Dim outp As Object = New OutputPort_outp("outp", Me, D)
            outp.SetStudioId("5d750d8f-d6c8-4036-8d0d-e481cdbb9e25")
        End Sub
        Public Class OutputPort_outp
            Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As T49in_Enable_Or_Connect_PDI_EfeS)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class
    <System.ComponentModel.ToolboxItem(True)>
    Partial Public Class T49in_Enable_Or_Connect_PDI_EfeS
        Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
        Implements SySimFWK.OISimDevice
        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
        <System.ComponentModel.Category("SySim")>
        <System.ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "T49in_Enable_Or_Connect_PDI_EfeS:PulseButton"
        Private LastScanTime As TimeSpan
        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            If (SimCore) Is Nothing Then
                SimCore = New T49in_Enable_Or_Connect_PDI_EfeS_PulseButton_In_SubS_LC_SR("SubS_LC_SR.T49in_Enable_Or_Connect_PDI_EfeS", Me)
                Dim ClassType As Type = Me.GetType()
                Dim BaseType As Type = ClassType.BaseType
                Do While BaseType IsNot Nothing
                    Dim SimCoreProperty As System.Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If SimCoreProperty IsNot Nothing Then
                        SimCoreProperty.SetValue(Me, SimCore, Nothing)
                    End If
                    BaseType = BaseType.BaseType
                Loop
                outp = SimCore.GetOutPorts("outp")
            End If
            Return (SimCore)
        End Function
    End Class
    Public Class T60in_BoolSlider_In_SubS_LC_SR
        Inherits SySimFWK.OSimDeviceCore
        Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
            Dim CandidateCore As SySimFWK.OSimDeviceCore = Nothing
            MyBase.UnBind()
            For Each CandidateCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_LC_SR.Block8")
                MyBase.BindPort(CandidateCore, "outp", "D60in_LC_Failure", ErrList)
            Next
        End Sub
        Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolSlider.BoolSlider)
            MyBase.New(D, N)
            MyBase.SetStudioId("fe39c350-aa6f-4a9b-b9ed-a9a5e2727bf3")
            Dim outp As Object = New OutputPort_outp("outp", Me, D)
            outp.SetStudioId("8bc27a81-4188-4479-8253-368a65a89df4")
        End Sub
        Public Class OutputPort_outp
            Inherits SySimFWK.OOutputPort(Of Boolean)
            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As T60in)
                MyBase.New(N, Core, PortOwner)
            End Sub
        End Class
    End Class
    <System.ComponentModel.ToolboxItem(True)>
    Partial Public Class T60in
        Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
        Implements SySimFWK.OISimDevice
        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
        <System.ComponentModel.Category("SySim")>
        <System.ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "T60in:BoolSlider"
        Private LastScanTime As TimeSpan
        Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            If (SimCore) Is Nothing Then
                SimCore = New T60in_BoolSlider_In_SubS_LC_SR("SubS_LC_SR.T60in", Me)
                Dim ClassType As Type = Me.GetType()
                Dim BaseType As Type = ClassType.BaseType
                Do While BaseType IsNot Nothing
                    Dim SimCoreProperty As System.Reflection.PropertyInfo = BaseType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                    If SimCoreProperty IsNot Nothing Then
                        SimCoreProperty.SetValue(Me, SimCore, Nothing)
                    End If
                    BaseType = BaseType.BaseType
                Loop
                outp = SimCore.GetOutPorts("outp")
            End If
            Return (SimCore)
        End Function
    End Class
End Namespace
