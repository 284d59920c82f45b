' Defines the simulation core for the F3 command-handling device, together with the F3 designer
' component that owns that core. F3.GetSimCore builds the core lazily under the name SubS_TDS.F3.
' The core's constructor registers eleven data inputs, seven outputs and the p90in input, each by
' name. GetSimCore then looks those ports up by the same names, copies them into the device's
' members and limits which signals p90in accepts. Bind wires each output to the matching input on
' the F1, F5, F7 and F9 cores, and the core's start, advance and end events drive the device
' through SMGInitialize, SMQueueStep and SMGTerminate.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Drawing.Design
Imports SySimFWK
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage


    ''' <summary>
    ''' Core that F3.GetSimCore registers as SubS_TDS.F3. The F4 core's Bind finds it by that name
    ''' to feed d13in_Able_To_Be_Forced_To_Clear, so the inputs here are wired by the producing
    ''' cores, not by this class's Bind.
    ''' </summary>
    Public Class F3_F_Handle_Commands_In_SubS_TDS
        Inherits SySimFWK.OSimDeviceCore


        ''' <summary>
        ''' Wires from the producer side. For each core registered under the given name, BindPort
        ''' pairs the first name (an output created in this core's constructor) with the second (an
        ''' input on that core), and reports problems into ErrList. If no core is registered under a
        ''' name, the loop body never runs and that output gets no binding here.
        ''' </summary>
        Public Overrides Sub Bind(ErrList As OErrorList)
            Dim BindedToSimCore As OSimDeviceCore = Nothing

            UnBind()

            ' GetAllSimCoreNamed can return several cores, and every one returned is bound, so all
            ' cores sharing the name receive this output.
            For Each BindedToSimCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1")
                BindPort(BindedToSimCore, "p4out", "p4in", ErrList)
            Next BindedToSimCore

            ' F1 is looked up a second time for p5out: each output has its own loop even when the
            ' target name repeats, as with the three F5 loops below.
            For Each BindedToSimCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F1")
                BindPort(BindedToSimCore, "p5out", "p5in", ErrList)
            Next BindedToSimCore

            For Each BindedToSimCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F5")
                BindPort(BindedToSimCore, "p6out", "p6in", ErrList)
            Next BindedToSimCore

            ' p71out is the only output sent to F9; its companion p7out, which carries the ILS
            ' rejection type, goes to F5 instead.
            For Each BindedToSimCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F9")
                BindPort(BindedToSimCore, "p71out", "p71in", ErrList)
            Next BindedToSimCore

            For Each BindedToSimCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F5")
                BindPort(BindedToSimCore, "p7out", "p7in", ErrList)
            Next BindedToSimCore

            For Each BindedToSimCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F5")
                BindPort(BindedToSimCore, "p86out", "p86in", ErrList)
            Next BindedToSimCore

            ' p8out, typed Perform_FC_P_Or_FC_P_A, is the only output sent to F7.
            For Each BindedToSimCore In GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F7")
                BindPort(BindedToSimCore, "p8out", "p8in", ErrList)
            Next BindedToSimCore
        End Sub


        ''' <summary>
        ''' The base constructor receives (D, N), the reverse of this constructor's parameter order.
        ''' D is also passed as PortOwner to port constructors typed F3, and with Option Strict Off
        ''' that narrowing is checked only at run time, so D must actually be an F3 instance, as it
        ''' is when F3.GetSimCore creates the core.
        ''' </summary>
        Public Sub New(N As String, D As Simulation_Package.F_Handle_Commands)
            MyBase.New(D, N)
            SetStudioId("a30660d5-0631-4a08-9347-0f209ec88e85")

            ' Each port is held only long enough to set its studio id, and because the variable is
            ' Object the SetStudioId call is late-bound. Ports are found later by the name string
            ' passed here, so that string must match the names used in Bind, in F3.GetSimCore and
            ' in other cores' Bind calls.
            Dim NewInPort As Object

            ' The F4 core binds its d13out_Able_To_Be_Forced_To_Clear output to this exact name,
            ' for every core named SubS_TDS.F3.
            NewInPort = New F3_F_Handle_Commands_In_SubS_TDS.InputPort_d13in_Able_To_Be_Forced_To_Clear("d13in_Able_To_Be_Forced_To_Clear", Me, D)
            NewInPort.SetStudioId("fdace818-ecd0-4409-877e-15ab046901b8")

            NewInPort = New F3_F_Handle_Commands_In_SubS_TDS.InputPort_d14in_Monitoring_Time("d14in_Monitoring_Time", Me, D)
            NewInPort.SetStudioId("0d710f32-53d2-4ffb-bc1a-91001d337d99")

            NewInPort = New F3_F_Handle_Commands_In_SubS_TDS.InputPort_d18in_Perform_FC_P_Or_FC_P_A("d18in_Perform_FC_P_Or_FC_P_A", Me, D)
            NewInPort.SetStudioId("f8d91d11-d14d-4067-9eb1-e8a3473019a8")

            ' d19in_Process_State and d9in_Occupancy_Status carry String values; every other data
            ' input created here carries Boolean.
            NewInPort = New F3_F_Handle_Commands_In_SubS_TDS.InputPort_d19in_Process_State("d19in_Process_State", Me, D)
            NewInPort.SetStudioId("f9988440-cf07-4c35-9f56-a3ba49f44329")

            NewInPort = New F3_F_Handle_Commands_In_SubS_TDS.InputPort_D20in_Con_Use_FC_C("D20in_Con_Use_FC_C", Me, D)
            NewInPort.SetStudioId("211db2e8-22ab-433b-be7b-fdb0f144e1f1")

            NewInPort = New F3_F_Handle_Commands_In_SubS_TDS.InputPort_D21in_Con_Use_FC_U("D21in_Con_Use_FC_U", Me, D)
            NewInPort.SetStudioId("706f4b34-1471-4ca3-b0be-be358c3c73f3")

            NewInPort = New F3_F_Handle_Commands_In_SubS_TDS.InputPort_D22in_Con_Use_FC_P("D22in_Con_Use_FC_P", Me, D)
            NewInPort.SetStudioId("d10afcf9-33c9-4d8c-8b16-90cfe754eda7")

            NewInPort = New F3_F_Handle_Commands_In_SubS_TDS.InputPort_D23in_Con_Use_FC_P_A("D23in_Con_Use_FC_P_A", Me, D)
            NewInPort.SetStudioId("c16a66c2-446e-4159-af98-e9db9aa253d5")

            NewInPort = New F3_F_Handle_Commands_In_SubS_TDS.InputPort_D24in_Con_Use_DRFC("D24in_Con_Use_DRFC", Me, D)
            NewInPort.SetStudioId("addee79b-e047-45fe-a2a3-d24afa23d2c7")

            NewInPort = New F3_F_Handle_Commands_In_SubS_TDS.InputPort_D25in_Con_Use_UFL("D25in_Con_Use_UFL", Me, D)
            NewInPort.SetStudioId("ab791e59-cdf2-4bc2-a780-f75ac050c134")

            NewInPort = New F3_F_Handle_Commands_In_SubS_TDS.InputPort_d9in_Occupancy_Status("d9in_Occupancy_Status", Me, D)
            NewInPort.SetStudioId("70ba4d81-f187-4ffd-9cb8-919021a822af")

            Dim NewOutPort As Object

            ' Output names match the first argument of the BindPort calls in Bind and the lookups
            ' in F3.GetSimCore, so renaming one means changing all three places.
            NewOutPort = New F3_F_Handle_Commands_In_SubS_TDS.OutputPort_p4out("p4out", Me, D)
            NewOutPort.SetStudioId("34a0b81c-b706-4344-8383-7b72ab96ee0d")

            NewOutPort = New F3_F_Handle_Commands_In_SubS_TDS.OutputPort_p5out("p5out", Me, D)
            NewOutPort.SetStudioId("51788f11-5a81-4d92-8cfa-fc1056d336bc")

            NewOutPort = New F3_F_Handle_Commands_In_SubS_TDS.OutputPort_p6out("p6out", Me, D)
            NewOutPort.SetStudioId("8e72e8ad-d0bd-41c3-aaeb-d9ebc0dfba15")

            NewOutPort = New F3_F_Handle_Commands_In_SubS_TDS.OutputPort_p71out("p71out", Me, D)
            NewOutPort.SetStudioId("91e9b4b1-d427-4e0a-956c-928aac657245")

            NewOutPort = New F3_F_Handle_Commands_In_SubS_TDS.OutputPort_p7out("p7out", Me, D)
            NewOutPort.SetStudioId("cc6fd0ed-d2f7-49b8-8b71-e9f1ae791cfd")

            NewOutPort = New F3_F_Handle_Commands_In_SubS_TDS.OutputPort_p86out("p86out", Me, D)
            NewOutPort.SetStudioId("cbf8fba0-5d05-438d-a5fe-a3be2c927cb8")

            NewOutPort = New F3_F_Handle_Commands_In_SubS_TDS.OutputPort_p8out("p8out", Me, D)
            NewOutPort.SetStudioId("e7b8741a-91b4-48f6-9a46-d77cd6182210")

            ' p90in is the only input carrying a Simulation_Package type, Request_Commands;
            ' F3.GetSimCore restricts which signals it accepts once the core exists.
            NewInPort = New F3_F_Handle_Commands_In_SubS_TDS.InputPort_p90in("p90in", Me, D)
            NewInPort.SetStudioId("bc142e51-ffb4-4048-ad30-fc7ead7d797d")


        End Sub


        ''' <summary>
        ''' Each nested port class only fixes the carried type and ties the port to this core and an
        ''' F3 owner; the base constructor receives name, core and owner unchanged.
        ''' </summary>
        Public Class InputPort_d13in_Able_To_Be_Forced_To_Clear
            Inherits SySimFWK.OInputPort(Of Boolean)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class InputPort_d14in_Monitoring_Time
            Inherits SySimFWK.OInputPort(Of Boolean)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class InputPort_d18in_Perform_FC_P_Or_FC_P_A
            Inherits SySimFWK.OInputPort(Of Boolean)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class InputPort_d19in_Process_State
            Inherits SySimFWK.OInputPort(Of String)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class InputPort_D20in_Con_Use_FC_C
            Inherits SySimFWK.OInputPort(Of Boolean)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class InputPort_D21in_Con_Use_FC_U
            Inherits SySimFWK.OInputPort(Of Boolean)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class InputPort_D22in_Con_Use_FC_P
            Inherits SySimFWK.OInputPort(Of Boolean)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class InputPort_D23in_Con_Use_FC_P_A
            Inherits SySimFWK.OInputPort(Of Boolean)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class InputPort_D24in_Con_Use_DRFC
            Inherits SySimFWK.OInputPort(Of Boolean)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class InputPort_D25in_Con_Use_UFL
            Inherits SySimFWK.OInputPort(Of Boolean)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class InputPort_d9in_Occupancy_Status
            Inherits SySimFWK.OInputPort(Of String)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        ''' <summary>
        ''' Output port classes follow the same pattern, each typed by the Simulation_Package value
        ''' it sends.
        ''' </summary>
        Public Class OutputPort_p4out
            Inherits SySimFWK.OOutputPort(Of Simulation_Package.Perform_FC)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class OutputPort_p5out
            Inherits SySimFWK.OOutputPort(Of Simulation_Package.Perform_DRFC)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class OutputPort_p6out
            Inherits SySimFWK.OOutputPort(Of Simulation_Package.Perform_UFL)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class OutputPort_p71out
            Inherits SySimFWK.OOutputPort(Of Simulation_Package.Request_Command_Rejected_Maintainer)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class OutputPort_p7out
            Inherits SySimFWK.OOutputPort(Of Simulation_Package.Request_Command_Rejected_ILS)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class OutputPort_p86out
            Inherits SySimFWK.OOutputPort(Of Simulation_Package.Report_Change_Trigger)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        Public Class OutputPort_p8out
            Inherits SySimFWK.OOutputPort(Of Simulation_Package.Perform_FC_P_Or_FC_P_A)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class


        ''' <summary>
        ''' Input typed Request_Commands; its accepted signals are added in F3.GetSimCore, not here.
        ''' </summary>
        Public Class InputPort_p90in
            Inherits SySimFWK.OInputPort(Of Simulation_Package.Request_Commands)

            Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As F3)
                MyBase.New(N, Core, PortOwner)
            End Sub

        End Class

    End Class

End Namespace


Namespace Simulator_TDS.SubS_TDSPackage


        <ToolboxItem(True)>
        Partial Public Class F3
            Inherits Simulation_Package.F_Handle_Commands
            Implements SySimFWK.OISimDevice

            ''' <summary>
            ''' Shown in the designer's property grid under the SySim category.
            ''' </summary>
            <Category("SySim"), Description("Control Tooltip")>
            Public Property SySimTooltip As String = "F3:F_Handle_Commands"

            ''' <summary>
            ''' WithEvents lets the Handles clauses below receive the core's events once GetSimCore
            ''' assigns it; until then none of those handlers run.
            ''' </summary>
            Protected WithEvents SimCore As SySimFWK.OSimDeviceCore  'This is a Generated Property

            ''' <summary>
            ''' Creates the core on the first call only and returns the same instance afterwards, so
            ''' port members and p90in's allowed signals are set up once per device. Shadows hides
            ''' any base GetSimCore when the call is made through an F3 reference.
            ''' </summary>
            Public Overridable Shadows Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
                If (SimCore Is Nothing) Then
                    ' SubS_TDS.F3 is the key other cores pass to GetAllSimCoreNamed, as the F4
                    ' core's Bind does.
                    SimCore = New F3_F_Handle_Commands_In_SubS_TDS("SubS_TDS.F3", Me)

                    ' Walks from the direct base type up to Object, setting any instance property
                    ' named SimCore (any case, public or not) to this core. VB exposes a
                    ' WithEvents variable as a property, so base classes' WithEvents SimCore
                    ' declarations are found and their Handles handlers attach. The walk starts at
                    ' BaseType because F3's own SimCore was just assigned.
                    Dim ForObj As Type = Me.GetType()
                    Dim CurType As Type = ForObj.BaseType
                    Do Until CurType Is Nothing
                        Dim Fld As System.Reflection.PropertyInfo
                        Fld = CurType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                        If Fld IsNot Nothing Then Fld.SetValue(CType(Me, Object), SimCore, Nothing)
                        CurType = CType(CurType.BaseType, Type)
                    Loop

                    ' Copies the ports into the device's members using the exact names from the
                    ' core's constructor; CType converts each to the generic port type the member
                    ' expects.
                    Me.d13in_Able_To_Be_Forced_To_Clear = CType(SimCore.GetInPorts("d13in_Able_To_Be_Forced_To_Clear"), SySimFWK.OInputPort(Of Boolean))
                    Me.d14in_Monitoring_Time = CType(SimCore.GetInPorts("d14in_Monitoring_Time"), SySimFWK.OInputPort(Of Boolean))
                    Me.d18in_Perform_FC_P_Or_FC_P_A = CType(SimCore.GetInPorts("d18in_Perform_FC_P_Or_FC_P_A"), SySimFWK.OInputPort(Of Boolean))
                    Me.d19in_Process_State = CType(SimCore.GetInPorts("d19in_Process_State"), SySimFWK.OInputPort(Of String))
                    Me.D20in_Con_Use_FC_C = CType(SimCore.GetInPorts("D20in_Con_Use_FC_C"), SySimFWK.OInputPort(Of Boolean))
                    Me.D21in_Con_Use_FC_U = CType(SimCore.GetInPorts("D21in_Con_Use_FC_U"), SySimFWK.OInputPort(Of Boolean))
                    Me.D22in_Con_Use_FC_P = CType(SimCore.GetInPorts("D22in_Con_Use_FC_P"), SySimFWK.OInputPort(Of Boolean))
                    Me.D23in_Con_Use_FC_P_A = CType(SimCore.GetInPorts("D23in_Con_Use_FC_P_A"), SySimFWK.OInputPort(Of Boolean))
                    Me.D24in_Con_Use_DRFC = CType(SimCore.GetInPorts("D24in_Con_Use_DRFC"), SySimFWK.OInputPort(Of Boolean))
                    Me.D25in_Con_Use_UFL = CType(SimCore.GetInPorts("D25in_Con_Use_UFL"), SySimFWK.OInputPort(Of Boolean))
                    Me.d9in_Occupancy_Status = CType(SimCore.GetInPorts("d9in_Occupancy_Status"), SySimFWK.OInputPort(Of String))
                    Me.p4out = CType(SimCore.GetOutPorts("p4out"), SySimFWK.OOutputPort(Of Simulation_Package.Perform_FC))
                    Me.p5out = CType(SimCore.GetOutPorts("p5out"), SySimFWK.OOutputPort(Of Simulation_Package.Perform_DRFC))
                    Me.p6out = CType(SimCore.GetOutPorts("p6out"), SySimFWK.OOutputPort(Of Simulation_Package.Perform_UFL))
                    Me.p71out = CType(SimCore.GetOutPorts("p71out"), SySimFWK.OOutputPort(Of Simulation_Package.Request_Command_Rejected_Maintainer))
                    Me.p7out = CType(SimCore.GetOutPorts("p7out"), SySimFWK.OOutputPort(Of Simulation_Package.Request_Command_Rejected_ILS))
                    Me.p86out = CType(SimCore.GetOutPorts("p86out"), SySimFWK.OOutputPort(Of Simulation_Package.Report_Change_Trigger))
                    Me.p8out = CType(SimCore.GetOutPorts("p8out"), SySimFWK.OOutputPort(Of Simulation_Package.Perform_FC_P_Or_FC_P_A))
                    Me.p90in = CType(SimCore.GetInPorts("p90in"), SySimFWK.OInputPort(Of Simulation_Package.Request_Commands))

                    ' Registers the signal identifiers p90in accepts; they are added only here, on
                    ' the first creation of the core.
                    p90in.AddAllowedInputSignal("f9025b6c-0897-4701-b29a-7ffecef1b11a")
                    p90in.AddAllowedInputSignal("bd99b808-2934-45ee-965e-1395f2d775d4")
                    p90in.AddAllowedInputSignal("e8be8c50-7622-40d2-b8cc-952e7ef8a554")
                    p90in.AddAllowedInputSignal("edba05d0-23de-45e4-b4e1-12b3bab2f106")
                    p90in.AddAllowedInputSignal("a48b8729-1089-40dd-8f88-f208e1ce434b")
                    p90in.AddAllowedInputSignal("f416e4f1-dbf6-4e18-8127-b4d631cb7bf6")
                    p90in.AddAllowedInputSignal("28425986-558e-4066-af61-967104bc8a9e")

                    p90in.AddAllowedInputSignal("7d24c433-807d-47b6-94f9-c38b778c319d")
                    p90in.AddAllowedInputSignal("23330e0e-50ce-458e-93f3-b9c56d5cd8b1")

                End If
                ' Later calls skip the block and return the cached core.
                Return SimCore
            End Function

            Private LastScanTime As TimeSpan
            ''' <summary>
            ''' Runs when the core advances to Tm: the TimeSpan is converted to Time with CType and
            ''' a step is queued with a default-constructed Duration.
            ''' </summary>
            Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
                Dim Dt As New Duration
                SMQueueStep(CType(Tm, Time), Dt)
            End Sub

            ''' <summary>
            ''' SMGInitialize and SMGTerminate bracket the run, the first on the core's start event
            ''' and the second on its end event.
            ''' </summary>
            Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
                SMGInitialize(False)
            End Sub

            Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
                SMGTerminate()
            End Sub

        End Class


End Namespace
