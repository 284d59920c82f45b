' Connects the H1 block to the simulation framework. GetSimCore builds its device core once,
' passes that core to each base class that has a SimCore property, and fetches the block's named
' ports from it. The core's advance, start and end events then drive the state machine through
' SMQueueStep, SMGInitialize and SMGTerminate. Those handlers only fire after GetSimCore has
' assigned the WithEvents field.
Option Explicit On

Imports SySimFWK
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage
    <System.ComponentModel.ToolboxItem(True)>
    Public Class H1
        Inherits Simulation_Package.Hilfsblock
        Implements SySimFWK.OISimDevice

        Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

        ''' <summary>
        ''' Creates the core on the first call and returns the same instance on later calls. Because
        ''' SimCore is declared WithEvents, assigning it here is what attaches the Handles subs
        ''' below.
        ''' </summary>
        Public Overridable Shadows Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
            If SimCore Is Nothing Then
                SimCore = New H1_Hilfsblock_In_SubS_TDS("SubS_TDS.H1", Me)
                Dim T As Type
                T = Me.GetType.BaseType
                ' Walks from the direct base type up to the root of the hierarchy. On each level
                ' it sets any property named SimCore to this core, matched without regard to case
                ' and whether public or not.
                Do While Not T Is Nothing
                    Dim PI As System.Reflection.PropertyInfo
                    ' Hier werden die gesetzt, die vom Subsystem kommen
                    PI = T.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Default Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)
                    If Not PI Is Nothing Then Call PI.SetValue(Me, SimCore, Nothing)
                    T = T.BaseType
                Loop

                ' Ports are fetched from the core by name, so these strings must match the names
                ' the core holds. The two in-out ports also get the input signal ids they accept.
                F_Specific = SimCore.GetInOutPorts("F_Specific")
                Call F_Specific.AddAllowedInputSignal("1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47")
                HilfFinished_Data_Update = SimCore.GetInPorts("HilfFinished_Data_Update")
                HilfMDM_Maintenance_Commanded = SimCore.GetInPorts("HilfMDM_Maintenance_Commanded")
                HilfMDM_Reboot_Required = SimCore.GetInPorts("HilfMDM_Reboot_Required")
                HilfMDM_Triggered_Reset = SimCore.GetInPorts("HilfMDM_Triggered_Reset")
                HilfStatus_Update_Completed = SimCore.GetInPorts("HilfStatus_Update_Completed")
                SMI_Gen = SimCore.GetInOutPorts("SMI_Gen")
                Call SMI_Gen.AddAllowedInputSignal("dd9a0c5d-58f3-4355-8a11-22d041169de2")
                Call SMI_Gen.AddAllowedInputSignal("cf0d7c83-4544-472f-ab79-b5b3ac3f1c19")
            End If
            Return SimCore
        End Function

        Private LastScanTime As System.TimeSpan

        Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
            ' Each time advance is converted to SMSupport.Time and queued as a state machine step
            ' with a fresh Duration.
            Call SMQueueStep(CType(Tm, SMSupport.Time), New Duration)
        End Sub

        Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            Call SMGInitialize(False)
        End Sub

        Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            Call SMGTerminate()
        End Sub

        <System.ComponentModel.Category("SySim")>
        <System.ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "H1:Hilfsblock"

    End Class
End Namespace
