Imports System
Imports Simulation_Package
Imports SMSupport
Imports SySimFWK
Imports SySimTypes
Imports System.Windows.Forms
Imports System.ComponentModel


Namespace Simulator_LC.SubS_LC_SRPackage


    ''' <summary>
    ''' Lists the block in the Windows Forms designer toolbox.
    ''' </summary>
    <System.ComponentModel.ToolboxItem(True)>
    Public Class Hilf
        Inherits Simulation_Package.Hilfsblock
        Implements SySimFWK.OISimDevice


        ' primary core
        ''' <summary>
        ''' simulation core
        ''' </summary>
        Protected WithEvents SimCore As OSimDeviceCore


        ' define generic interface (implements OISimDevice) expected by the engine for all top level devices 
        ''' <summary>
        ''' Tooltip-Text
        ''' </summary>
        ''' <returns></returns>
        <System.ComponentModel.Category("SySim"), System.ComponentModel.Description("Control Tooltip")>
        Public Property SySimTooltip As String = "Hilf:Hilfsblock"

        '' return the instance of our core that implements the MPI layer for us
        ''' <summary>
        ''' Retourniert die Core des Devices
        ''' </summary>
        ''' <returns></returns>
        Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
            ' The core is built only on the first call and later calls return the same instance,
            ' so the ports and allowed signals below are set up once per block.
            If Me.SimCore Is Nothing Then
                ' Bind methods find cores by this name through GetAllSimCoreNamed, so any binding
                ' that targets this block depends on it staying the same.
                Me.SimCore = New Hilf_Hilfsblock_In_SubS_LC_SR("SubS_LC_SR.Hilf", Me)

                ' Assigns the newly constructed core to the extended device (typically without customized body)
                Dim DevType As Type = Me.GetType
                ' The walk starts at the direct base, so this class's own SimCore is left alone.
                ' Every ancestor with a SimCore property, public or not and in any casing, gets
                ' this same core.
                Dim BaseType As Type = DevType.BaseType
                Do While BaseType IsNot Nothing
                    Dim propinfo As System.Reflection.PropertyInfo = BaseType.GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)

                    If propinfo IsNot Nothing Then
                        propinfo.SetValue(Me, Me.SimCore, Nothing)
                    End If

                    ' The loop ends after System.Object, whose BaseType is Nothing.
                    BaseType = BaseType.BaseType
                Loop

                '++++ access member variable to persistent object name assigned to the ports
                Me.F_Specific = DirectCast(Me.SimCore.GetInOutPorts("F_Specific"), OInputOutputPort(Of Simulation_Package.F_SCI_Specific))
                ' Signal ids are added only here, on first creation, so each one is registered
                ' once.
                Me.F_Specific.AddAllowedInputSignal("1e4ea2a0-1465-4c1a-af7e-2fb5fab8bb47")

                ' These names must match the ones given to the port constructors in the core
                ' class. The cast type must match the port's declared type.
                Me.HilfFinished_Data_Update = DirectCast(Me.SimCore.GetInPorts("HilfFinished_Data_Update"), OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))
                Me.HilfMDM_Maintenance_Commanded = DirectCast(Me.SimCore.GetInPorts("HilfMDM_Maintenance_Commanded"), OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))
                Me.HilfMDM_Reboot_Required = DirectCast(Me.SimCore.GetInPorts("HilfMDM_Reboot_Required"), OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))
                Me.HilfMDM_Triggered_Reset = DirectCast(Me.SimCore.GetInPorts("HilfMDM_Triggered_Reset"), OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))
                Me.HilfStatus_Update_Completed = DirectCast(Me.SimCore.GetInPorts("HilfStatus_Update_Completed"), OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))

                Me.SMI_Gen = DirectCast(Me.SimCore.GetInOutPorts("SMI_Gen"), OInputOutputPort(Of Simulation_Package.EST_SMI_GEN))
                Me.SMI_Gen.AddAllowedInputSignal("dd9a0c5d-58f3-4355-8a11-22d041169de2")
                Me.SMI_Gen.AddAllowedInputSignal("cf0d7c83-4544-472f-ab79-b5b3ac3f1c19")

            End If

            Return Me.SimCore
        End Function


        Private LastScanTime As TimeSpan

        ' model scheduling
        Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
            ' transition to new sim time
            Dim D As Duration = New Duration()
            ' A new Duration is created for every step, so D carries nothing over from the
            ' previous call.
            Call Me.SMQueueStep(Tm, D)
        End Sub

        ' model startup and shutdown
        Sub OnSimulationStart() Handles SimCore.OnSimulationStart
            ' The Handles clauses hook up only once GetSimCore assigns SimCore, so no start, step
            ' or end event reaches the block before that first call.
            Call Me.SMGInitialize(False)
        End Sub

        Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
            Call Me.SMGTerminate()
        End Sub
    End Class


End Namespace
