' Applies the same device pattern to the F_SCI_EfeS_Sec state machine. GetSimCore creates the core
' once, pushes it into base-type SimCore properties and caches the port handles. After that, the
' core's start, advance and end events initialize, step and terminate the state machine. Compared
' with the primary device, this one drops the timer-style and maintenance ports but carries three
' bidirectional ports instead of one.
Imports System.ComponentModel
Imports SySimFWK
Imports EULYNX_Profile
Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
<ToolboxItem(True)>
Public Class SCI_Sec_NEU
    Inherits F_SCI_EfeS_Sec
    Implements OISimDevice

#Region "SySimStuff"
    Public Sub New()
        _SySimTooltip = "SCI-Sec_NEU:F_SCI_EfeS_Sec"
    End Sub
    Protected WithEvents SimCore As OSimDeviceCore


    <Category("SySim"),
    Description("Control Tooltip")>
    Public Property SySimTooltip As String

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The text-box core and the other cores search for this registered name in their Bind
            ' methods.
            SimCore = New SCI_Sec_NEU_F_SCI_EfeS_Sec_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.SCI_Sec_NEU", Me)

            Dim CurrentType = Me.GetType
            ' Each base type level that declares a SimCore property gets this same core; levels
            ' without one are skipped.
            While (CurrentType.BaseType IsNot Nothing)
                Dim SimCoreProperty = CurrentType.BaseType.GetProperty("SimCore", Reflection.BindingFlags.Instance +
                                     Reflection.BindingFlags.Public + Reflection.BindingFlags.NonPublic + Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore)
                End If
                CurrentType = CurrentType.BaseType
            End While
            ' These names match the thirteen ports that the
            ' SCI_Sec_NEU_F_SCI_EfeS_Sec_In_GenericFieldElementSubsystemNew constructor registers.
            D3in_Con_PDI_Version = SimCore.GetInPorts("D3in_Con_PDI_Version")
            D4in_Con_Checksum_Data = SimCore.GetInPorts("D4in_Con_Checksum_Data")
            d50out_PDI_Connection_State = SimCore.GetOutPorts("d50out_PDI_Connection_State")
            d60out_PDI_Close_Reason = SimCore.GetOutPorts("d60out_PDI_Close_Reason")
            P1inout = SimCore.GetInOutPorts("P1inout")
            ' The three bidirectional ports get their own allowed signal ids: four for P1inout,
            ' two for p2inout and one for p3inout.
            P1inout.AddAllowedInputSignal("ffab9839-b01c-4c4b-8d8a-c59ad8f2ca05")
            P1inout.AddAllowedInputSignal("8a06f369-7e07-4a25-a713-b731c808b2c4")
            P1inout.AddAllowedInputSignal("8d96e6cf-5511-4450-aeb0-86dbede3f6e2")
            P1inout.AddAllowedInputSignal("3e43cdab-a35d-4ef9-b090-a453a6873278")
            p2inout = SimCore.GetInOutPorts("p2inout")
            p2inout.AddAllowedInputSignal("6bd30c55-f317-47f1-8b1e-1b6becf9e5a8")
            p2inout.AddAllowedInputSignal("0b73073d-dcf9-458f-9a7f-c51766c5590c")
            p3inout = SimCore.GetInOutPorts("p3inout")
            p3inout.AddAllowedInputSignal("b457fc19-ab60-4795-b1d9-72d745b4e721")
            T10in_SCP_Connection_Terminated = SimCore.GetInPorts("T10in_SCP_Connection_Terminated")
            T12out_Terminate_SCP_Connection = SimCore.GetOutPorts("T12out_Terminate_SCP_Connection")
            T20in_Protocol_Error = SimCore.GetInPorts("T20in_Protocol_Error")
            T21in_Formal_Telegram_Error = SimCore.GetInPorts("T21in_Formal_Telegram_Error")
            T22in_Content_Telegram_Error = SimCore.GetInPorts("T22in_Content_Telegram_Error")
            T5in_SCP_Connection_Established = SimCore.GetInPorts("T5in_SCP_Connection_Established")
        End If
        Return SimCore
    End Function

    Private LastScanTime As TimeSpan
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        SMQueueStep(CType(Tm, SMSupport.Time), New SMSupport.Duration())
        Return
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
        Return
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
#End Region

End Class
End Namespace
