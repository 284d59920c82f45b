' Exposes the inherited helper block as a simulation device. GetSimCore creates the device core
' once, hands it to every SimCore property up the base-type chain via reflection, then binds ports
' by name and registers their allowed input signals. The core's events then drive the inherited
' state machine: start initializes it, each advance queues a step at the given time, and end
' terminates it.
Imports SySimFWK
Imports SMSupport
Imports System.ComponentModel
Namespace Simulator_TDS.SubS_TDSPackage
    ''' <summary>
    '''alternative to SimDevice without GUI Component
    '''with shared components H1
    ''' </summary>
    <ToolboxItem(True)>
    Public Class H1
    Inherits Simulation_Package.Hilfsblock
    Implements OISimDevice

    ''' <summary>
    ''' Declared WithEvents, so the assignment in GetSimCore is what attaches the three Handles subs
    ''' below; until then no simulation event reaches this block.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore
    <Category("SySim")>
    <Description("Control Tooltip")>
    Public Property SySimTooltip As String = "H1:Hilfsblock"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New H1_Hilfsblock_In_SubS_TDS("SubS_TDS.H1", Me)


           'Aus d. Package: Simulation_Package.Hilfsblock
           Dim ty As Type = Me.GetType()
           'try to set the SimCore property of the base - Type
           'hint: if the name isn_t SimCore it will not work
           Dim tb As Type = ty.BaseType
           Do Until tb Is Nothing
               ' IgnoreCase with public and non-public instance flags lets any casing or access
               ' level match, and each ancestor declaring the property receives the same core.
               Dim pi As Reflection.PropertyInfo = tb.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
               If Not pi Is Nothing Then
                  pi.SetValue(Me, SimCore, Nothing)
               End If
               tb = tb.BaseType
           Loop
F_Specific = SimCore.GetInOutPorts("F_Specific")

        ' Allowed input signals are registered by ID right after their port is fetched, so another
        ' signal for this port needs its own call here.
        F_Specific.AddAllowedInputSignal("1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47")
HilfFinished_Data_Update = SimCore.GetInPorts("HilfFinished_Data_Update")
HilfMDM_Maintenance_Commanded = SimCore.GetInPorts("HilfMDM_Maintenance_Commanded")
HilfMDM_Reboot_Required = SimCore.GetInPorts("HilfMDM_Reboot_Required")
HilfMDM_Triggered_Reset = SimCore.GetInPorts("HilfMDM_Triggered_Reset")
HilfStatus_Update_Completed = SimCore.GetInPorts("HilfStatus_Update_Completed")
SMI_Gen = SimCore.GetInOutPorts("SMI_Gen")

        SMI_Gen.AddAllowedInputSignal("dd9a0c5d-58f3-4355-8a11-22d041169de2")
SMI_Gen.AddAllowedInputSignal("cf0d7c83-4544-472f-ab79-b5b3ac3f1c19")

        End If
' Later calls return the existing core without binding ports again.
Return SimCore
    End Function


    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim DELtm As New Duration
        SMQueueStep(Tm, DELtm)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
    End Class
End Namespace
