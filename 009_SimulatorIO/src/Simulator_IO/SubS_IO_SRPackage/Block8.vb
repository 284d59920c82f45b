' Wraps the channel-state detection component as a simulator device. Block8 is the component, and
' the core class gives it named, typed ports that the framework binds by name. GetSimCore builds
' the core once, pushes it into any SimCore property of the base types, and hands the core's port
' objects to the base fields so the component reads and writes through them. Bind forwards the
' detected state to every core named SubS_IO_SR.Block13. The advance, start and end handlers are
' attached only when GetSimCore assigns SimCore, so it must run before a simulation starts.
Option Explicit On

Imports System
Imports System.ComponentModel
Imports SySimFWK
Imports SMSupport
Imports EULYNX_Profile.Data_Types


Namespace Simulator_IO.SubS_IO_SRPackage
Public Class Block8_F_Detect_Input_Channel_State_In_SubS_IO_SR
    Inherits Global.SySimFWK.OSimDeviceCore

    ''' <summary>
    ''' Calls UnBind before rebinding. It then links the local d7out_Detected_Channel_State port to
    ''' the d7in_Detected_Input_Channel_StateN port of each core the master returns under that name,
    ''' with BindPort reporting into ErrList. Zero matches bind nothing, and several matches are
    ''' each bound.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As Global.SySimFWK.OErrorList)
        Dim DestDev As Global.SySimFWK.OSimDeviceCore = Nothing
        UnBind()
        For Each DestDev In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block13")
            BindPort(DestDev, "d7out_Detected_Channel_State", "d7in_Detected_Input_Channel_StateN", ErrList)
        Next

    End Sub

    ''' <summary>
    ''' The base call takes (D, N), the reverse of this constructor's parameter order. The port name
    ''' strings given here must match the names that GetSimCore and Bind look up.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As NEW_LS_Components.F_Detect_Input_Channel_State)
        MyBase.New(D, N)
        Me.SetStudioId("fafd6127-94d5-41ec-b900-bf6d8d9bf222")
        ' P is declared Object, so each SetStudioId call is resolved late. Reusing P loses
        ' nothing, because GetSimCore later finds every port through the core by name.
        Dim P As Object = New InputPort_D11in_State_RIC("D11in_State_RIC", Me, D)
        P.SetStudioId("0d40417e-e0f6-4803-a72a-2b007fbb372c")
        P = New InputPort_D22in_State_VIC("D22in_State_VIC", Me, D)
        P.SetStudioId("8c9e635b-43b1-4292-be87-c8894c3a98b3")
        P = New InputPort_D44in_Con_t_Message_Delay_Time_ON("D44in_Con_t_Message_Delay_Time_ON", Me, D)
        P.SetStudioId("083c1d21-1a6b-4758-b8b9-8efb74aad796")
        P = New InputPort_D4in_Con_Channel_Type("D4in_Con_Channel_Type", Me, D)
        P.SetStudioId("b4c13b3d-51bb-450e-b627-3dddecda138c")
        P = New InputPort_D55in_Con_t_Message_Delay_Time_OFF("D55in_Con_t_Message_Delay_Time_OFF", Me, D)
        P.SetStudioId("fefa4631-a3f3-4ba0-aad0-186a4718a0a0")
        P = New InputPort_D6in_Con_tmax_Switching_Period("D6in_Con_tmax_Switching_Period", Me, D)
        P.SetStudioId("c08c5bd2-e3c8-467c-9631-591a772b32b1")
        P = New OutputPort_d7out_Detected_Channel_State("d7out_Detected_Channel_State", Me, D)
        P.SetStudioId("75c156e9-c256-440b-bf99-929800031300")
    End Sub

    ''' <summary>
    ''' The port classes only fix the value type and pass name, core and owner to the framework
    ''' base. D11in, D22in and D4in carry String, while D44in, D55in and D6in carry Integer.
    ''' </summary>
    Class InputPort_D11in_State_RIC
        Inherits Global.SySimFWK.OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As Global.SySimFWK.OSimDeviceCore, ByVal PortOwner As Block8)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Class InputPort_D22in_State_VIC
        Inherits Global.SySimFWK.OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As Global.SySimFWK.OSimDeviceCore, ByVal PortOwner As Block8)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Class InputPort_D44in_Con_t_Message_Delay_Time_ON
        Inherits Global.SySimFWK.OInputPort(Of Integer)
        Public Sub New(ByVal N As String, ByVal Core As Global.SySimFWK.OSimDeviceCore, ByVal PortOwner As Block8)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Class InputPort_D4in_Con_Channel_Type
        Inherits Global.SySimFWK.OInputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As Global.SySimFWK.OSimDeviceCore, ByVal PortOwner As Block8)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Class InputPort_D55in_Con_t_Message_Delay_Time_OFF
        Inherits Global.SySimFWK.OInputPort(Of Integer)
        Public Sub New(ByVal N As String, ByVal Core As Global.SySimFWK.OSimDeviceCore, ByVal PortOwner As Block8)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    Class InputPort_D6in_Con_tmax_Switching_Period
        Inherits Global.SySimFWK.OInputPort(Of Integer)
        Public Sub New(ByVal N As String, ByVal Core As Global.SySimFWK.OSimDeviceCore, ByVal PortOwner As Block8)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

    ''' <summary>
    ''' This is the only output and the port that Bind links onward; it carries String.
    ''' </summary>
    Class OutputPort_d7out_Detected_Channel_State
        Inherits Global.SySimFWK.OOutputPort(Of String)
        Public Sub New(ByVal N As String, ByVal Core As Global.SySimFWK.OSimDeviceCore, ByVal PortOwner As Block8)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class

End Class

''' <summary>
''' ToolboxItem(True) lets designers place the control. The Category and Description attributes list
''' SySimTooltip under SySim in the property grid, and its default follows the pattern instance
''' name:base type.
''' </summary>
<ToolboxItem(True)> _
Public Class Block8
    Inherits NEW_LS_Components.F_Detect_Input_Channel_State
    Implements SySimFWK.OISimDevice
    ''' <summary>
    ''' Because the field is declared WithEvents, assigning it attaches the Handles methods below.
    ''' Until GetSimCore runs, none of them fire.
    ''' </summary>
    Protected WithEvents SimCore As Global.SySimFWK.OSimDeviceCore
    <CategoryAttribute("SySim"), DescriptionAttribute("Control Tooltip")> Property SySimTooltip As String = "Block8:F_Detect_Input_Channel_State"
    ''' <summary>
    ''' Creates the core named SubS_IO_SR.Block8 on the first call only; later calls return the
    ''' cached core. The reflection walk starts at the base type and matches a property called
    ''' SimCore ignoring case and visibility, so every ancestor that exposes one shares this core.
    ''' After that, the seven base port fields are filled from the core by name.
    ''' </summary>
    Public Overridable Function GetSimCore() As Global.SySimFWK.OSimDeviceCore Implements Global.SySimFWK.OISimDevice.GetSimCore
        If Me.SimCore Is Nothing Then
            Me.SimCore = New Block8_F_Detect_Input_Channel_State_In_SubS_IO_SR("SubS_IO_SR.Block8", Me)
            Dim ThisType As Type = Me.GetType()
            Dim ty As Type = ThisType.BaseType
            Do While ty IsNot Nothing
                Dim Prop As System.Reflection.PropertyInfo = ty.GetProperty("SimCore", System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
                If Prop IsNot Nothing Then
                    Prop.SetValue(Me, Me.SimCore, Nothing)
                End If
                ty = ty.BaseType
            Loop
            MyBase.D11in_State_RIC = Me.SimCore.GetInPorts("D11in_State_RIC")
            MyBase.D22in_State_VIC = Me.SimCore.GetInPorts("D22in_State_VIC")
            MyBase.D44in_Con_t_Message_Delay_Time_ON = Me.SimCore.GetInPorts("D44in_Con_t_Message_Delay_Time_ON")
            MyBase.D4in_Con_Channel_Type = Me.SimCore.GetInPorts("D4in_Con_Channel_Type")
            MyBase.D55in_Con_t_Message_Delay_Time_OFF = Me.SimCore.GetInPorts("D55in_Con_t_Message_Delay_Time_OFF")
            MyBase.D6in_Con_tmax_Switching_Period = Me.SimCore.GetInPorts("D6in_Con_tmax_Switching_Period")
            MyBase.d7out_Detected_Channel_State = Me.SimCore.GetOutPorts("d7out_Detected_Channel_State")
        End If
        Return Me.SimCore
    End Function

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Each advance to time Tm queues one step of the base state machine, passing a freshly
    ''' constructed Duration.
    ''' </summary>
    Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
        Dim d As SMSupport.Duration
        d = New Duration
        SMQueueStep(Tm, d)
    End Sub

    ''' <summary>
    ''' Runs SMGInitialize(False) at start; SMGTerminate at end is its counterpart for each run.
    ''' </summary>
    Sub OnSimulationStart() Handles SimCore.OnSimulationStart
        SMGInitialize(False)
    End Sub

    Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
        SMGTerminate()
    End Sub

End Class
End Namespace
