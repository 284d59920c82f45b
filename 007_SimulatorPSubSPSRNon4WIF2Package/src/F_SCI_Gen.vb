' Connects a simulation device to the SySim framework. GetSimCore builds the device's core on
' first request and hands that same core to every ancestor that declares a SimCore property. It
' then looks up each port from the core by name and stores it in the device's port fields.
' Assigning the WithEvents field also wires the three handlers below, which pass time steps and
' the start and end of a run to the inherited routines SMQueueStep, SMGInitialize and
' SMGTerminate. Those handlers can therefore fire only after GetSimCore has run once.
Imports System.ComponentModel
Imports System.Reflection
Imports SySimFWK
<ToolboxItem(true)>
Public Class F_SCI_Gen
	inherits Simulation_Package.F_SCI_EfeS_Sec
    Implements SySimFWK.OISimDevice

    Public Sub New()
        MyBase.New()
        ' The default tooltip names this class followed by its base class, and the SySimTooltip
        ' property can overwrite it later.
        _SySimTooltip = "F_SCI_Gen:F_SCI_EfeS_Sec"
    End Sub

    Protected WithEvents SimCore As OSimDeviceCore

    <Description("Control Tooltip")>
    <Category("SySim")>
    Public Property SySimTooltip() As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
    ' The core is created only once, so later calls return it without repeating the reflection or
    ' the port lookups.
    If SimCore Is Nothing Then
        ' The core's constructor creates every port that is looked up below, so this assignment
        ' has to come before the lookups. Passing Me also satisfies that constructor's requirement
        ' that its device be an F_SCI_Gen.
        SimCore = New F_SCI_Gen_F_SCI_EfeS_Sec_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.F_SCI_Gen",Me)
        Dim CurrentType As Type = Me.GetType()
        While CurrentType.BaseType IsNot Nothing
            ' The search ignores case and includes non-public and inherited properties. An
            ' inherited SimCore can therefore be found again at several levels of the loop, and
            ' each time it is set to the same core.
            Dim Prop As PropertyInfo = CurrentType.BaseType.GetProperty("SimCore", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase)
            If Not (Prop Is Nothing) Then
                Prop.SetValue(Me, SimCore, Nothing)
            End If
            CurrentType = CurrentType.BaseType
        End While
        'Bind Port References 
        D3in_Con_PDI_Version = Me.SimCore.GetInPorts("D3in_Con_PDI_Version")
        D4in_Con_Checksum_Data = Me.SimCore.GetInPorts("D4in_Con_Checksum_Data")
        d50out_PDI_Connection_State = Me.SimCore.GetOutPorts("d50out_PDI_Connection_State")
        d60out_PDI_Close_Reason = Me.SimCore.GetOutPorts("d60out_PDI_Close_Reason")
        ' Each name string must match exactly the port name given in the core's constructor. The
        ' AddAllowedInputSignal calls then register the accepted input signal identifiers for each
        ' in/out port: four for P1inout, two for p2inout and one for p3inout.
        P1inout = Me.SimCore.GetInOutPorts("P1inout")
        P1inout.AddAllowedInputSignal("ffab9839-b01c-4c4b-8d8a-c59ad8f2ca05")
        P1inout.AddAllowedInputSignal("8a06f369-7e07-4a25-a713-b731c808b2c4")
        P1inout.AddAllowedInputSignal("8d96e6cf-5511-4450-aeb0-86dbede3f6e2")
        P1inout.AddAllowedInputSignal("3e43cdab-a35d-4ef9-b090-a453a6873278")
        p2inout = Me.SimCore.GetInOutPorts("p2inout")
        p2inout.AddAllowedInputSignal("6bd30c55-f317-47f1-8b1e-1b6becf9e5a8")
        p2inout.AddAllowedInputSignal("0b73073d-dcf9-458f-9a7f-c51766c5590c")
        p3inout = Me.SimCore.GetInOutPorts("p3inout")
        p3inout.AddAllowedInputSignal("b457fc19-ab60-4795-b1d9-72d745b4e721")
        T10in_SCP_Connection_Terminated = Me.SimCore.GetInPorts("T10in_SCP_Connection_Terminated")
        T12out_Terminate_SCP_Connection = Me.SimCore.GetOutPorts("T12out_Terminate_SCP_Connection")
        T20in_Protocol_Error = Me.SimCore.GetInPorts("T20in_Protocol_Error")
        T21in_Formal_Telegram_Error = Me.SimCore.GetInPorts("T21in_Formal_Telegram_Error")
        T22in_Content_Telegram_Error = Me.SimCore.GetInPorts("T22in_Content_Telegram_Error")
        T5in_SCP_Connection_Established = Me.SimCore.GetInPorts("T5in_SCP_Connection_Established")
    End If
    Return SimCore
    End Function

    Private _SySimTooltip As String
    Private LastScanTime As TimeSpan

    'OnAdvanceTo will be triggered in continuous operation to support procedures in time-based simulation.
    Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim TmDur As New SMSupport.Duration
        SMQueueStep(Tm, TmDur)
    End Sub

    'OnSimulationStart will be triggered before the simulation starts. Usually set initial values here.
    Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' The run starts through SMGInitialize with False, and SMGTerminate below closes it when
        ' the simulation stops.
        SMGInitialize(False)
    End Sub

    'OnSimulationEnd will be triggered after the simulation stops. Usually do cleanup here.
    Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub

End Class
