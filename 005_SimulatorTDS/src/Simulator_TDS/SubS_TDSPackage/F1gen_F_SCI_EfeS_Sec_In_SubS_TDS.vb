' Wires the F1gen device into the SubS_TDS simulation. F1gen_F_SCI_EfeS_Sec_In_SubS_TDS is its
' simulation core: its constructor creates the named, typed ports, and Bind connects them to every
' core registered under each partner name. F1gen creates that core on the first GetSimCore call
' and pushes it into any inherited SimCore property. It then fetches each port by name into its
' fields and limits which signal ids the in/out ports accept. Once SimCore is assigned, the core's
' start, advance and end events drive the inherited state machine through SMGInitialize,
' SMQueueStep and SMGTerminate.
Imports System.Reflection
Imports SySimFWK
Imports Simulation_Package
Imports Simulator_TDS

Namespace Simulator_TDS.SubS_TDSPackage

''' <summary>
''' Simulation core for F1gen. The port names created in its constructor are the same strings that
''' Bind and F1gen.GetSimCore use, so renaming a port means changing it in all three places.
''' </summary>
Public Class F1gen_F_SCI_EfeS_Sec_In_SubS_TDS
    Inherits OSimDeviceCore

    ''' <summary>
    ''' Connects this core to its partners. Each GetAllSimCoreNamed lookup may return no core, one
    ''' core or several; every returned core is bound, and a name with no registered core binds
    ''' nothing. Binding problems are passed to ErrList through each BindPort and BindIOPort call.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
        Dim TargetCore As OSimDeviceCore = Nothing
        ' Removes existing bindings first, so a repeated Bind starts again from no connections.
        MyBase.UnBind()
        ' The second argument always names a port created in this class's constructor, and the
        ' third names a port on the target. Here d50out feeds the d50in port of every F10 core.
        For Each TargetCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F10")
            MyBase.BindPort(TargetCore, "d50out_PDI_Connection_State", "d50in_PDI_Connection_State", ErrList)
        Next
        For Each TargetCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F12")
            MyBase.BindPort(TargetCore, "d50out_PDI_Connection_State", "d50in_PDI_Connection_State", ErrList)
        Next
        For Each TargetCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F5")
            MyBase.BindPort(TargetCore, "d50out_PDI_Connection_State", "d50in_PDI_Connection_State", ErrList)
        Next
        ' The same d50out output also goes to the generic inp input of Gen_D50N cores. One output
        ' therefore fans out to F10, F12, F5 and Gen_D50N.
        For Each TargetCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.Gen_D50N")
            MyBase.BindPort(TargetCore, "d50out_PDI_Connection_State", "inp", ErrList)
        Next
        For Each TargetCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.Gen_D60N")
            MyBase.BindPort(TargetCore, "d60out_PDI_Close_Reason", "inp", ErrList)
        Next
        ' In/out ports are bound with BindIOPort and use the same port name on both sides.
        For Each TargetCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.S1Gen")
            MyBase.BindIOPort(TargetCore, "P1inout", "P1inout", ErrList)
        Next
        For Each TargetCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F2gen")
            MyBase.BindIOPort(TargetCore, "p2inout", "p2inout", ErrList)
        Next
        ' p3inout is bound through one local port to four partner names: F10, F12, F14 and F5.
        For Each TargetCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F10")
            MyBase.BindIOPort(TargetCore, "p3inout", "p3inout", ErrList)
        Next
        For Each TargetCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F12")
            MyBase.BindIOPort(TargetCore, "p3inout", "p3inout", ErrList)
        Next
        For Each TargetCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F14")
            MyBase.BindIOPort(TargetCore, "p3inout", "p3inout", ErrList)
        Next
        For Each TargetCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.F5")
            MyBase.BindIOPort(TargetCore, "p3inout", "p3inout", ErrList)
        Next
        ' T12out is the only pulsed output, and it is bound only to the generic inp input of
        ' Gen_T12N.
        For Each TargetCore In MyBase.GetSimMaster().GetAllSimCoreNamed("SubS_TDS.Gen_T12N")
            MyBase.BindPort(TargetCore, "T12out_Terminate_SCP_Connection", "inp", ErrList)
        Next
    End Sub

    ''' <summary>
    ''' D is the owning device; it goes to the base core and to every port as PortOwner.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As F_SCI_EfeS_Sec)
        ' The base constructor takes the device first and the name second, the reverse of this
        ' constructor's parameter order.
        MyBase.New(D, N)
        MyBase.SetStudioId("91829916-3de9-4e64-98e7-02ce33f0ac71")
        ' Port is declared As Object, so each SetStudioId call is resolved late, at run time. The
        ' id strings are used exactly as given.
        Dim Port As Object = New InputPort_D3in_Con_PDI_Version("D3in_Con_PDI_Version", Me, D)
        Port.SetStudioId("4869cbaa-1823-4bfb-b8c5-e87c92fa953d")
        Port = New InputPort_D4in_Con_Checksum_Data("D4in_Con_Checksum_Data", Me, D)
        Port.SetStudioId("fcf8ef19-f659-4c3b-8851-5b58ec4e52b9")
        Port = New OutputPort_d50out_PDI_Connection_State("d50out_PDI_Connection_State", Me, D)
        Port.SetStudioId("a214dac1-9b9a-480d-aa9c-261629664a8e")
        Port = New OutputPort_d60out_PDI_Close_Reason("d60out_PDI_Close_Reason", Me, D)
        Port.SetStudioId("a54f873f-0a80-4cd2-a9f9-8dfe45480989")
        Port = New InputOutputPort_P1inout("P1inout", Me, D)
        Port.SetStudioId("cf888389-51d7-420a-8b69-1c9477a7e1da")
        Port = New InputOutputPort_p2inout("p2inout", Me, D)
        Port.SetStudioId("a0b45bd7-a1da-4cb1-b61d-a4e11b36520d")
        Port = New InputOutputPort_p3inout("p3inout", Me, D)
        Port.SetStudioId("59571638-0187-4960-bc1b-0d8160b5518a")
        Port = New InputPort_T10in_SCP_Connection_Terminated("T10in_SCP_Connection_Terminated", Me, D)
        Port.SetStudioId("eaab8fb0-d1f9-475a-aaf3-c77f9ea25c0b")
        Port = New OutputPort_T12out_Terminate_SCP_Connection("T12out_Terminate_SCP_Connection", Me, D)
        Port.SetStudioId("779283cc-fdd3-4abc-bad1-5ee2c6565b1e")
        Port = New InputPort_T20in_Protocol_Error("T20in_Protocol_Error", Me, D)
        Port.SetStudioId("6d07d098-6bb5-477a-8f9b-405efa688193")
        Port = New InputPort_T21in_Formal_Telegram_Error("T21in_Formal_Telegram_Error", Me, D)
        Port.SetStudioId("8b69ff39-9a64-4bdf-b5ba-02f831c9a63a")
        Port = New InputPort_T22in_Content_Telegram_Error("T22in_Content_Telegram_Error", Me, D)
        Port.SetStudioId("9e31566e-8254-455e-b954-b9c04defbc1d")
        Port = New InputPort_T5in_SCP_Connection_Established("T5in_SCP_Connection_Established", Me, D)
        Port.SetStudioId("e0bebd21-cd9a-4bda-bdc5-13d23fe107f3")
    End Sub

    'Inner classes creating the input/output ports
    Public Class InputPort_D3in_Con_PDI_Version
        Inherits OInputPort(Of String)
        Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F1gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_D4in_Con_Checksum_Data
        Inherits OInputPort(Of String)
        Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F1gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class OutputPort_d50out_PDI_Connection_State
        Inherits OOutputPort(Of String)
        Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F1gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class OutputPort_d60out_PDI_Close_Reason
        Inherits OOutputPort(Of String)
        Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F1gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputOutputPort_P1inout
        Inherits OInputOutputPort(Of Simulation_Package.SCI_GEN)
        Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F1gen)
            MyBase.New(N, Core, PortOwner)
            ' P1inout and p2inout ask for the conjugation check but are marked not conjugated.
            SetNeedsConjugatedCheck(True)
            SetConjugated(False)
        End Sub
    End Class
    Public Class InputOutputPort_p2inout
        Inherits OInputOutputPort(Of Simulation_Package.EST_SCI_GEN)
        Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F1gen)
            MyBase.New(N, Core, PortOwner)
            SetNeedsConjugatedCheck(True)
            SetConjugated(False)
        End Sub
    End Class
    Public Class InputOutputPort_p3inout
        Inherits OInputOutputPort(Of Simulation_Package.F_SCI_Specific)
        Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F1gen)
            MyBase.New(N, Core, PortOwner)
            SetNeedsConjugatedCheck(True)
            ' Unlike P1inout and p2inout, this port is marked conjugated, while still asking for
            ' the check.
            SetConjugated(True)
        End Sub
    End Class
    Public Class InputPort_T10in_SCP_Connection_Terminated
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F1gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class OutputPort_T12out_Terminate_SCP_Connection
        Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F1gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_T20in_Protocol_Error
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F1gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_T21in_Formal_Telegram_Error
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F1gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_T22in_Content_Telegram_Error
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F1gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
    Public Class InputPort_T5in_SCP_Connection_Established
        Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)
        Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As F1gen)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class

''' <summary> EULYNX profile for the secure communication between Central
'''           Controls.
''' </summary>
<System.ComponentModel.ToolboxItem(True)>
Public Class F1gen
    Inherits F_SCI_EfeS_Sec
    Implements OISimDevice

#Region "Core Creation / Initialization / Scheduling"
    ''' <summary>
    ''' Assigned once in GetSimCore. Because it is declared WithEvents, that assignment attaches the
    ''' Handles methods below; before it, no simulation event reaches this device.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore
    ''' <summary>
    ''' The default tooltip joins the device name and its base type name with a colon.
    ''' </summary>
    Dim _SySimTooltip As String = "F1gen" & ":" & "F_SCI_EfeS_Sec"

    ''' <summary>
    '''    <para>
    '''       Control Tooltip
    '''    </para>
    ''' </summary>
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Property SySimTooltip As String
        Get
            Return _SySimTooltip
        End Get
        Set(ByVal value As String)
            _SySimTooltip = value
        End Set
    End Property

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Builds and configures the core only on the first call; later calls return the same instance
    ''' unchanged.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            ' The core name follows the same SubS_TDS.<name> pattern that Bind uses to look up
            ' partner cores.
            SimCore = New F1gen_F_SCI_EfeS_Sec_In_SubS_TDS("SubS_TDS.F1gen", Me)
            Dim mytype As Type = Me.[GetType]()
            Dim parenttype As Type = Nothing
            parenttype = mytype.BaseType
            ' Walks every ancestor type up to Object, whose BaseType is Nothing. Any SimCore
            ' property found, matched case-insensitively and whatever its visibility, receives the
            ' new core, so base-class code shares it.
            While parenttype IsNot Nothing
                Dim p As PropertyInfo = parenttype.GetProperty("SimCore", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase)
                If p IsNot Nothing Then
                    p.SetValue(Me, SimCore, Nothing)
                End If
                'ok do it for all available base classs with same name
                parenttype = parenttype.BaseType
            End While

            ' Each lookup uses a name created in the core's constructor; a name that differs would
            ' not find its port.
            D3in_Con_PDI_Version = SimCore.GetInPorts("D3in_Con_PDI_Version")
            D4in_Con_Checksum_Data = SimCore.GetInPorts("D4in_Con_Checksum_Data")
            d50out_PDI_Connection_State = SimCore.GetOutPorts("d50out_PDI_Connection_State")
            d60out_PDI_Close_Reason = SimCore.GetOutPorts("d60out_PDI_Close_Reason")
            P1inout = SimCore.GetInOutPorts("P1inout")
            ' Only the signal ids registered here are accepted on P1inout; p2inout gets two ids
            ' and p3inout one.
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

    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        ' A new, default Duration is passed with the target time on every step.
        Dim dT As New SMSupport.Duration
        ' Queues one state-machine step for time Tm each time the simulation advances.
        SMQueueStep(Tm, dT)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        ' Starts the inherited state machine at the start of the simulation, passing False.
        SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        ' Terminates the state machine at the end of the simulation.
        SMGTerminate()
    End Sub
#End Region
End Class
End Namespace
