' Hosts the Hilfsblock element as a simulated device. GetSimCore creates its core under the name
' "GenericFieldElementSubsystemNew.Hilfe1", which the pulse-button cores search for when they
' bind. It then hands seven ports from that core to the inherited port members. SimCore is
' declared WithEvents, so the three handlers below receive the core's start, advance and end
' events only after GetSimCore has assigned it. Start initialises the state machine, each advance
' queues a step up to the new time, and end terminates it.
Imports System.ComponentModel

Imports SMSupport
Imports SySimFWK
Imports Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage

Namespace Generic_Field_Element_System_Simulator_NEW.GenericFieldElementSubsystemNewPackage
<ToolboxItem(True)> Public Class Hilfe1
    Inherits Hilfsblock
    Implements SySimFWK.OISimDevice

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "Hilfe1:Hilfsblock"
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' This name must stay equal to the string the pulse-button cores pass to
            ' GetAllSimCoreNamed, or their outputs find nothing to bind to.
            SimCore = New Hilfe1_Hilfsblock_In_GenericFieldElementSubsystemNew("GenericFieldElementSubsystemNew.Hilfe1", Me)

            Dim MyType As System.Type = Me.GetType()
            Dim BaseType = MyType.BaseType
            Do While BaseType IsNot Nothing
                ' Walks every ancestor type, including Hilfsblock. Any property named SimCore, in
                ' any case and at any visibility, is set to this same core.
                Dim propinfo As System.Reflection.PropertyInfo = BaseType.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                If propinfo IsNot Nothing Then
                    propinfo.SetValue(Me, SimCore, Nothing)
                End If
                BaseType = BaseType.BaseType
            Loop
            ' In/out ports are fetched with GetInOutPorts and plain inputs with GetInPorts. Each
            ' name must match a port created by the core's constructor. The listed ids are added
            ' to the port's allowed input signals.
            F_Specific = SimCore.GetInOutPorts("F_Specific") : F_Specific.AddAllowedInputSignal("1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47")
            HilfFinished_Data_Update = SimCore.GetInPorts("HilfFinished_Data_Update")
            HilfMDM_Maintenance_Commanded = SimCore.GetInPorts("HilfMDM_Maintenance_Commanded")
            HilfMDM_Reboot_Required = SimCore.GetInPorts("HilfMDM_Reboot_Required")
            HilfMDM_Triggered_Reset = SimCore.GetInPorts("HilfMDM_Triggered_Reset")
            HilfStatus_Update_Completed = SimCore.GetInPorts("HilfStatus_Update_Completed")
            SMI_Gen = SimCore.GetInOutPorts("SMI_Gen") : SMI_Gen.AddAllowedInputSignal("dd9a0c5d-58f3-4355-8a11-22d041169de2") : SMI_Gen.AddAllowedInputSignal("cf0d7c83-4544-472f-ab79-b5b3ac3f1c19")
        End If
        Return SimCore
    End Function

    ''' <summary>
    ''' Each time the core advances to time Tm, a state-machine step up to Tm is queued with a new
    ''' Duration instance.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim D = New Duration()
        SMQueueStep(Tm, D)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' Fires only once the core exists, because the handler is attached when GetSimCore assigns
        ' the WithEvents field.
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
End Class
End Namespace
