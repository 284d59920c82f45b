' Connects the Help1 control to its simulation core. GetSimCore builds the core once, hands it to
' any SimCore property in the base types, and then fetches two in/out ports and five input ports
' by name into the control's fields. Each in/out port is then told which signal identifiers it may
' receive. The core's start, advance and end events are forwarded to the control's SM initialise,
' step and terminate calls.
Imports SySimFWK
Imports System.ComponentModel
Imports Simulation_Package


<ToolboxItem(True)>
Public Class Help1
    Inherits Simulation_Package.Hilfsblock
    Implements OISimDevice


    Protected WithEvents SimCore As OSimDeviceCore
    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "Help1:Hilfsblock"
    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' Ports are fetched only inside this first-call branch, so the fields are filled once,
        ' together with the core.
        If SimCore Is Nothing Then
            SimCore = New Help1_Hilfsblock_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Help1", Me)

            Dim DevType As Type = Me.GetType
            Dim CurDevType As Type = DevType.BaseType
            Do Until CurDevType Is Nothing
                Dim SimCoreProperty As Reflection.PropertyInfo = CurDevType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)

                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If

                CurDevType = CurDevType.BaseType
            Loop

            Me.F_Specific = SimCore.GetInOutPorts("F_Specific")
            ' The allowed-signal calls run on the port just returned, so they must follow the
            ' lookup. F_Specific gets one identifier and SMI_Gen gets two.
            Me.F_Specific.AddAllowedInputSignal("1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47")
            ' HilfStatus_Update_Completed is the input that the pulse button core of the same name
            ' binds its outp to.
            Me.HilfFinished_Data_Update = SimCore.GetInPorts("HilfFinished_Data_Update")
            Me.HilfMDM_Maintenance_Commanded = SimCore.GetInPorts("HilfMDM_Maintenance_Commanded")
            Me.HilfMDM_Reboot_Required = SimCore.GetInPorts("HilfMDM_Reboot_Required")
            Me.HilfMDM_Triggered_Reset = SimCore.GetInPorts("HilfMDM_Triggered_Reset")
            Me.HilfStatus_Update_Completed = SimCore.GetInPorts("HilfStatus_Update_Completed")
            Me.SMI_Gen = SimCore.GetInOutPorts("SMI_Gen")
            Me.SMI_Gen.AddAllowedInputSignal("dd9a0c5d-58f3-4355-8a11-22d041169de2")
            Me.SMI_Gen.AddAllowedInputSignal("cf0d7c83-4544-472f-ab79-b5b3ac3f1c19")
        End If

        Return SimCore
    End Function

    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim IncSt As New SMSupport.Duration
        Me.SMQueueStep(CType(Tm, SMSupport.Time), IncSt)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' The argument is always False here.
        Me.SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        Me.SMGTerminate()
    End Sub


End Class
