' Wires a Help_Point control into the simulation through a device core that owns one Boolean
' output port. GetSimCore creates that core on first use, copies it into any inherited SimCore
' property and then fetches the port by name, so the control's port field stays unset until it has
' run. Bind links the port to two inputs on cores named
' SubS_P_SR_Non_4W_IF_2.Block_2_1_PM_1_Crucial, and the core's start, advance and end events drive
' the control's SM routines.
Imports SySimFWK
Imports System.ComponentModel
Imports Simulation_Package

Public Class Help_Point_Point_Helpblock_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore


    Public Sub New(N As String, D As Point_Helpblock)
        MyBase.New(D, N)
        Me.SetStudioId("cde65e9f-b016-4fae-8f87-85e3afb79b0b")


        'Input/output ports
        Dim p_dout_Constant_TRUE = New OutputPort_dout_Constant_TRUE("dout_Constant_TRUE", Me, D)
        p_dout_Constant_TRUE.SetStudioId("7b092908-af04-4150-a6b9-8f2c548231de")

    End Sub

    Public Class OutputPort_dout_Constant_TRUE
        Inherits OOutputPort(Of Boolean)


        ''' <summary>
        ''' PortOwner is typed as Help_Point, so this port can only be built for that control.
        ''' </summary>
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Help_Point)
            MyBase.New(N, Core, PortOwner)

        End Sub

    End Class


    ''' <summary>
    ''' Both loops look up the same name, so each matching core gets this one output on both listed
    ''' inputs. If no core has that name, nothing is bound and no loop body runs.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim DestCore As OSimDeviceCore = Nothing
        Me.UnBind()

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_1_PM_1_Crucial")
            Me.BindPort(DestCore, "dout_Constant_TRUE", "D36in_Con_Drive_Capability", ErrList)
        Next

        For Each DestCore In GetSimMaster.GetAllSimCoreNamed("SubS_P_SR_Non_4W_IF_2.Block_2_1_PM_1_Crucial")
            Me.BindPort(DestCore, "dout_Constant_TRUE", "D40in_Con_Active", ErrList)
        Next

    End Sub
End Class


<ToolboxItem(True)>
Public Class Help_Point
    Inherits Simulation_Package.Point_Helpblock
    Implements OISimDevice


    Protected WithEvents SimCore As OSimDeviceCore

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "Help_Point:Point_Helpblock"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' Creation happens only on the first call, and every later call returns the same core.
        If SimCore Is Nothing Then
            SimCore = New Help_Point_Point_Helpblock_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Help_Point", Me)

            Dim DevType As Type = Me.GetType
            Dim CurDevType As Type = DevType.BaseType
            ' The walk starts at the base type and climbs until BaseType is Nothing. GetProperty
            ' also returns inherited and non-public members and ignores letter case, so any
            ' ancestor's SimCore property is given this core.
            Do Until CurDevType Is Nothing
                Dim SimCoreProperty As Reflection.PropertyInfo = CurDevType.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)

                If SimCoreProperty IsNot Nothing Then
                    SimCoreProperty.SetValue(Me, SimCore, Nothing)
                End If

                CurDevType = CurDevType.BaseType
            Loop

            Me.dout_Constant_TRUE = SimCore.GetOutPorts("dout_Constant_TRUE")

        End If

        Return SimCore
    End Function

    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        ' Tm is converted to SMSupport.Time and queued with a newly constructed Duration.
        Dim IncSt As New SMSupport.Duration
        Me.SMQueueStep(CType(Tm, SMSupport.Time), IncSt)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        Me.SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        Me.SMGTerminate()
    End Sub

End Class
