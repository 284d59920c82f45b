' Connects an F_SCI_EfeS_Sec component to the SySim simulation framework as the device named
' "SubS_IO_SR.IO_SCI_GEN_FS". IO_SCI_GEN_FS creates its core, the nested
' IO_SCI_GEN_FS_F_SCI_EfeS_Sec_In_SubS_IO_SR, lazily in GetSimCore. The core's constructor builds
' one typed port object per interface member. GetSimCore then fetches those ports back by name
' into the component's own port members and limits which input signals the three inout ports
' accept. The core's Bind wires its output and inout ports to ports of other named devices, and
' the core's start, advance and end events drive the component's state machine.
Option Explicit On

Imports Simulator_IO.SubS_IO_SRPackage
Imports SySimFWK
Imports SMSupport
Imports System.ComponentModel
Imports EULYNX_Profile.Data_Types
Imports NEW_LS_Components

Namespace Simulator_IO.SubS_IO_SRPackage
''' <summary>
''' Simulation core for IO_SCI_GEN_FS: it owns the port objects and the bindings to peer devices,
''' and raises the events the component handles.
''' </summary>
Public Class IO_SCI_GEN_FS_F_SCI_EfeS_Sec_In_SubS_IO_SR : Inherits OSimDeviceCore

  ''' <summary>
  ''' Each GetAllSimCoreNamed lookup may return zero, one or several devices; every match is bound
  ''' and no match means no binding. The first port name is one of this core's own ports, the second
  ''' a port on the matched device. d50out_PDI_Connection_State fans out to three targets. Only
  ''' output and inout ports are bound here; the input ports get no binding from this method.
  ''' </summary>
  Public Overrides Sub Bind(ErrList As OErrorList)
    Dim Dev As OSimDeviceCore = Nothing
    ' Called before any BindPort or BindIOPort, so binding starts from the core's unbound state.
    UnBind()
    For Each Dev In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block12")
      BindPort(Dev, "d50out_PDI_Connection_State", "d50in_PDI_Connection_State", ErrList)
    Next
    For Each Dev In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block13")
      BindPort(Dev, "d50out_PDI_Connection_State", "d50in_PDI_Connection_State", ErrList)
    Next
    For Each Dev In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.SCI_EfeS_Gen")
      BindPort(Dev, "d50out_PDI_Connection_State", "inp", ErrList)
    Next
    For Each Dev In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_SP")
      BindIOPort(Dev, "p1inout", "p1inout", ErrList)
    Next
    For Each Dev In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.IO_EST")
      BindIOPort(Dev, "p2inout", "p2inout", ErrList)
    Next
    ' Block13 is matched a second time here, this time for the inout port rather than the
    ' connection-state output.
    For Each Dev In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.Block13")
      BindIOPort(Dev, "p3inout", "p3inout", ErrList)
    Next
    For Each Dev In GetSimMaster().GetAllSimCoreNamed("SubS_IO_SR.EST_T12X")
      BindPort(Dev, "T12out_Terminate_SCP_Connection", "inp", ErrList)
    Next
  End Sub

  ''' <summary>
  ''' The base constructor takes the arguments in the order (D, N), the reverse of this constructor.
  ''' The ports are not kept in fields here. GetSimCore later finds them by name, so each name
  ''' string given to a port must equal the member name passed to NameOf there.
  ''' </summary>
  Public Sub New(N As String, D As F_SCI_EfeS_Sec)
    MyBase.New(D, N)
    SetStudioId("a05ffbde-9b99-4b15-bef1-974c81786a9b")
    Dim P As Object = New InputPort_D23in_Con_Checksum_Data_Used("D23in_Con_Checksum_Data_Used", Me, D)
    P.SetStudioId("57b32f5e-ee4d-40fc-b041-a2c12a38b70d")
    P = New InputPort_D3in_Con_PDI_Version("D3in_Con_PDI_Version", Me, D)
    P.SetStudioId("dd7dbb55-7f9a-4c44-8290-d586573cd24c")
    P = New InputPort_D4in_Con_Checksum_Data("D4in_Con_Checksum_Data", Me, D)
    P.SetStudioId("89eebfa7-0a38-446b-b7ba-147728f5db42")
    P = New OutputPort_d50out_PDI_Connection_State("d50out_PDI_Connection_State", Me, D)
    P.SetStudioId("75fa8a7e-ec0c-41d7-bf1a-0f7b37ea31b8")
    P = New InputOutputPort_p1inout("p1inout", Me, D)
    P.SetStudioId("0655e6a4-cc7c-4726-bcac-689dc0dd3a13")
    P = New InputOutputPort_p2inout("p2inout", Me, D)
    P.SetStudioId("7c7e90b1-1ebc-4540-b487-38a6a86da8eb")
    P = New InputOutputPort_p3inout("p3inout", Me, D)
    P.SetStudioId("fc529e07-2a24-441a-925a-7cb26684960d")
    P = New InputPort_T10in_SCP_Connection_Terminated("T10in_SCP_Connection_Terminated", Me, D)
    P.SetStudioId("cd0f05f8-c3b1-42b9-ad55-5e112dc4dcf2")
    P = New OutputPort_T12out_Terminate_SCP_Connection("T12out_Terminate_SCP_Connection", Me, D)
    P.SetStudioId("94d347e3-052f-4f98-a780-7bc440822154")
    P = New InputPort_T20in_Protocol_Error("T20in_Protocol_Error", Me, D)
    P.SetStudioId("02f90a8f-ec92-4ff2-9940-9cc5153b7b9f")
    P = New InputPort_T21in_Formal_Telegram_Error("T21in_Formal_Telegram_Error", Me, D)
    P.SetStudioId("844d84c6-5c6f-4075-a427-a454079a64be")
    P = New InputPort_T22in_Content_Telegram_Error("T22in_Content_Telegram_Error", Me, D)
    P.SetStudioId("f1c72c22-393b-4460-af96-90ae7ffa8a09")
    P = New InputPort_T5in_SCP_Connection_Established("T5in_SCP_Connection_Established", Me, D)
    P.SetStudioId("43d0ef03-be4f-48da-8acb-cbcf2b61b130")
  End Sub

  ''' <summary>
  ''' Each nested port class only fixes the value type and the owner type; construction goes
  ''' straight to the framework base class.
  ''' </summary>
  Public Class InputPort_D23in_Con_Checksum_Data_Used : Inherits OInputPort(Of Boolean)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_FS)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

  Public Class InputPort_D3in_Con_PDI_Version : Inherits OInputPort(Of String)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_FS)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

  Public Class InputPort_D4in_Con_Checksum_Data : Inherits OInputPort(Of String)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_FS)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

  Public Class OutputPort_d50out_PDI_Connection_State : Inherits OOutputPort(Of String)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_FS)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

  ''' <summary>
  ''' All three inout ports ask for the conjugation check; p1inout and p2inout are set
  ''' non-conjugated.
  ''' </summary>
  Public Class InputOutputPort_p1inout : Inherits OInputOutputPort(Of SCI_GEN)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_FS)
      MyBase.New(N, Core, PortOwner)
      SetNeedsConjugatedCheck(True)
      SetConjugated(False)
    End Sub
  End Class

  Public Class InputOutputPort_p2inout : Inherits OInputOutputPort(Of EST_SCI_GEN)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_FS)
      MyBase.New(N, Core, PortOwner)
      SetNeedsConjugatedCheck(True)
      SetConjugated(False)
    End Sub
  End Class

  ''' <summary>
  ''' Unlike p1inout and p2inout, this port is set conjugated.
  ''' </summary>
  Public Class InputOutputPort_p3inout : Inherits OInputOutputPort(Of F_SCI_Specific)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_FS)
      MyBase.New(N, Core, PortOwner)
      SetNeedsConjugatedCheck(True)
      SetConjugated(True)
    End Sub
  End Class

  ''' <summary>
  ''' The T-ports carry PulsedIn or PulsedOut values, while the D-ports carry Boolean or String
  ''' data.
  ''' </summary>
  Public Class InputPort_T10in_SCP_Connection_Terminated : Inherits OInputPort(Of PulsedIn)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_FS)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

  Public Class OutputPort_T12out_Terminate_SCP_Connection : Inherits OOutputPort(Of PulsedOut)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_FS)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

  Public Class InputPort_T20in_Protocol_Error : Inherits OInputPort(Of PulsedIn)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_FS)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

  Public Class InputPort_T21in_Formal_Telegram_Error : Inherits OInputPort(Of PulsedIn)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_FS)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

  Public Class InputPort_T22in_Content_Telegram_Error : Inherits OInputPort(Of PulsedIn)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_FS)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

  Public Class InputPort_T5in_SCP_Connection_Established : Inherits OInputPort(Of PulsedIn)
    Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As IO_SCI_GEN_FS)
      MyBase.New(N, Core, PortOwner)
    End Sub
  End Class

End Class

''' <summary>
''' Designer-visible component that exposes its simulation core through OISimDevice and runs its
''' inherited state machine from the core's events.
''' </summary>
<ToolboxItem(True)> Public Class IO_SCI_GEN_FS : Inherits F_SCI_EfeS_Sec : Implements OISimDevice

#Region "OSimCoreDevice"

  ''' <summary>
  ''' Shown in the SySim category of the property grid; the default text pairs this class name with
  ''' its base type name.
  ''' </summary>
  <Category("SySim")> <Description("Control Tooltip")> Property SySimTooltip As String = "IO_SCI_GEN_FS:F_SCI_EfeS_Sec"

  ''' <summary>
  ''' WithEvents lets the Handles clauses below attach to the core; the field stays Nothing until
  ''' the first GetSimCore call.
  ''' </summary>
  Protected WithEvents SimCore As OSimDeviceCore
  ''' <summary>
  ''' The core and the port setup are created on the first call only; later calls return the same
  ''' core without repeating the setup.
  ''' </summary>
  Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
    If SimCore Is Nothing Then
      ' Peer cores find devices through GetAllSimCoreNamed, so this name is how other Bind methods
      ' can reach this core.
      SimCore = New IO_SCI_GEN_FS_F_SCI_EfeS_Sec_In_SubS_IO_SR("SubS_IO_SR.IO_SCI_GEN_FS", Me)
      Dim It As Type = Me.GetType
      Dim BT As Type = It.BaseType
      ' The walk starts at the base type, because here SimCore is a field and not a property.
      ' Every ancestor type that exposes an instance property named SimCore, public or not and
      ' matched without regard to case, is set to this same core, so base-class code sees the core
      ' created here.
      Do Until BT Is Nothing
        Dim PI As Reflection.PropertyInfo = BT.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
        If PI IsNot Nothing Then
          PI.SetValue(Me, SimCore, Nothing)
        End If
        BT = BT.BaseType
      Loop
      D23in_Con_Checksum_Data_Used = SimCore.GetInPorts(NameOf(D23in_Con_Checksum_Data_Used))
      D3in_Con_PDI_Version = SimCore.GetInPorts(NameOf(D3in_Con_PDI_Version))
      D4in_Con_Checksum_Data = SimCore.GetInPorts(NameOf(D4in_Con_Checksum_Data))
      d50out_PDI_Connection_State = SimCore.GetOutPorts(NameOf(d50out_PDI_Connection_State))
      p1inout = SimCore.GetInOutPorts(NameOf(p1inout))
      ' p1inout accepts four signal identifiers, p2inout two and p3inout one; these limits are
      ' registered once, at core creation.
      p1inout.AddAllowedInputSignal("ffab9839-b01c-4c4b-8d8a-c59ad8f2ca05")
      p1inout.AddAllowedInputSignal("8a06f369-7e07-4a25-a713-b731c808b2c4")
      p1inout.AddAllowedInputSignal("8d96e6cf-5511-4450-aeb0-86dbede3f6e2")
      p1inout.AddAllowedInputSignal("3e43cdab-a35d-4ef9-b090-a453a6873278")
      p2inout = SimCore.GetInOutPorts(NameOf(p2inout))
      p2inout.AddAllowedInputSignal("6bd30c55-f317-47f1-8b1e-1b6becf9e5a8")
      p2inout.AddAllowedInputSignal("0b73073d-dcf9-458f-9a7f-c51766c5590c")
      p3inout = SimCore.GetInOutPorts(NameOf(p3inout))
      p3inout.AddAllowedInputSignal("b457fc19-ab60-4795-b1d9-72d745b4e721")
      T10in_SCP_Connection_Terminated = SimCore.GetInPorts(NameOf(T10in_SCP_Connection_Terminated))
      T12out_Terminate_SCP_Connection = SimCore.GetOutPorts(NameOf(T12out_Terminate_SCP_Connection))
      T20in_Protocol_Error = SimCore.GetInPorts(NameOf(T20in_Protocol_Error))
      T21in_Formal_Telegram_Error = SimCore.GetInPorts(NameOf(T21in_Formal_Telegram_Error))
      T22in_Content_Telegram_Error = SimCore.GetInPorts(NameOf(T22in_Content_Telegram_Error))
      T5in_SCP_Connection_Established = SimCore.GetInPorts(NameOf(T5in_SCP_Connection_Established))
    End If
    Return SimCore
  End Function

  Private LastScanTime As TimeSpan
  ''' <summary>
  ''' Every time the core advances to Tm, one state-machine step is queued for that time with a
  ''' default-constructed Duration.
  ''' </summary>
  Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
    SMQueueStep(Tm, New Duration)
  End Sub

  ''' <summary>
  ''' The state machine is initialized when the simulation starts, so steps queued by OnAdvanceTo
  ''' run on an initialized machine.
  ''' </summary>
  Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
    SMGInitialize(False)
  End Sub

  ''' <summary>
  ''' Ends the state machine when the core reports the end of the simulation.
  ''' </summary>
  Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
    SMGTerminate()
  End Sub

#End Region

End Class
End Namespace
