' Connects a Hilfsblock control to the simulation framework. It gives the control a device core
' that is built on first use, hooks up the core's named ports, and passes the core's lifecycle
' events on to the state-machine routines the control inherits. GetSimCore has to run first. It
' creates the core, shares it with the base classes through reflection and fetches the ports. Only
' after that can the Handles clauses on SimCore deliver start, advance and end events.
Imports System.ComponentModel
Imports SMSupport
Imports SySimFWK
Imports Simulation_Package

Namespace NEW_Simulator_LS.SubS_LS_SRPackage
<ToolboxItem(True)>
Public Class Help1 : Inherits Hilfsblock : Implements OISimDevice
    Private LastScanTime As TimeSpan

    Public Sub New()
        SySimTooltip = "Help1:Hilfsblock"
    End Sub

#Region "SySim"

    ''' <summary>
    ''' Because this is a WithEvents field, the three handlers below receive events only from the
    ''' object held here. It stays Nothing until GetSimCore assigns it, so no handler fires before
    ''' that call.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore

    <Category("SySim")>
    <Description("Control Tooltip")>
    Public Property SySimTooltip As String

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' The core and the port setup below are made only on the first call. Later calls return
        ' the same core without looking up the ports or adding the allowed signals again.
        If SimCore Is Nothing Then
            SimCore = New Help1_Hilfsblock_In_SubS_LS_SR("SubS_LS_SR.Help1", Me)

            Dim dt As Type = Me.GetType
            Dim bt As Type = dt.BaseType
            ' Walks from the immediate base type up to Object. At each level it looks for a
            ' property called SimCore, matched case-insensitively and public or not. Wherever one
            ' exists, it stores this same core there, so base-class code works on this core.
            Do While bt IsNot Nothing
                Dim bpi As System.Reflection.PropertyInfo = bt.GetProperty(NameOf(SimCore), System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
                If bpi IsNot Nothing Then
                    bpi.SetValue(Me, SimCore, Nothing)
                End If
                bt = bt.BaseType
            Loop

            ' Each port is requested by its field's own name through NameOf. Renaming a field
            ' therefore changes the port name asked of the core.
            F_Specific = SimCore.GetInOutPorts(NameOf(F_Specific))
            HilfFinished_Data_Update = SimCore.GetInPorts(NameOf(HilfFinished_Data_Update))
            HilfMDM_Maintenance_Commanded = SimCore.GetInPorts(NameOf(HilfMDM_Maintenance_Commanded))
            HilfMDM_Reboot_Required = SimCore.GetInPorts(NameOf(HilfMDM_Reboot_Required))
            HilfMDM_Triggered_Reset = SimCore.GetInPorts(NameOf(HilfMDM_Triggered_Reset))
            HilfStatus_Update_Completed = SimCore.GetInPorts(NameOf(HilfStatus_Update_Completed))
            SMI_Gen = SimCore.GetInOutPorts(NameOf(SMI_Gen))
            ' Only these two signal identifiers are registered as allowed inputs on SMI_Gen, and
            ' that happens once, when the core is first created.
            SMI_Gen.AddAllowedInputSignal("dd9a0c5d-58f3-4355-8a11-22d041169de2")
            SMI_Gen.AddAllowedInputSignal("cf0d7c83-4544-472f-ab79-b5b3ac3f1c19")
        End If
        Return SimCore
    End Function

    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim Dur As New Duration
        ' Each advance of the core to simulated time Tm runs one queued state-machine step, with a
        ' freshly created Duration.
        SMQueueStep(Tm, Dur)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub
#End Region

End Class
End Namespace
