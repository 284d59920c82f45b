' Sets up two simulation devices for a simulation framework, each as a core class that builds
' named, typed ports and connects them to other cores found by name. Each core's constructor
' creates the ports, and its Bind override links every output port to the "inp" port of each core
' registered under a given name. S2 is a component that creates its core on the first GetSimCore
' call. That call gives the core to every base-type SimCore property through reflection and then
' fetches the port objects by name into members. The core's advance, start and end events drive
' S2's state-machine methods, so GetSimCore must run before a simulation starts.
Imports SySimFWK

Namespace Simulator_TDS.SubS_TDSPackage
Public Class S2_S_SCI_TDS_Receive_TVPS_In_SubS_TDS : Inherits SySimFWK.OSimDeviceCore
''' <summary>
''' Bind starts by clearing earlier links, so calling it again rebuilds the connections rather than
''' keeping old ones. Each target name is given directly and does not follow the port name; for
''' example, d75out_Change_Trigger goes to SubS_TDS.d80.
''' </summary>
Public Overrides Sub Bind(ErrList As OErrorList)
  Dim C As OSimDeviceCore = Nothing
  Me.UnBind() 'UnBind from previous binding.
  ' GetAllSimCoreNamed can yield zero, one or several cores. Each one gets its own link, and
  ' nothing in this loop reports an error when none match; only BindPort can add to ErrList.
  For Each C In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d76") 
    Me.BindPort(C,"d75out_Ability_To_Be_Forced_To_Clear","inp", ErrList)
  Next
  For Each C In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d80") 
    Me.BindPort(C,"d75out_Change_Trigger","inp", ErrList)
  Next
  For Each C In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d77") 
    Me.BindPort(C,"d75out_Fillinglevel","inp", ErrList)
  Next
  For Each C In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d75") 
    Me.BindPort(C,"d75out_Occupancy_Status","inp", ErrList)
  Next
  For Each C In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d79") 
    Me.BindPort(C,"d75out_Reason_For_Failure","inp", ErrList)
  Next
  For Each C In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d82") 
    Me.BindPort(C,"d82out_FC_P_failed","inp", ErrList)
  Next
  For Each C In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d83") 
    Me.BindPort(C,"d83out_FC_P_A_failed","inp", ErrList)
  Next
  For Each C In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d84") 
    Me.BindPort(C,"d84out_Command_Rejected","inp", ErrList)
  Next
  For Each C In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.t75") 
    Me.BindPort(C,"t75out_TVPS_Occupancy_Status","inp", ErrList)
  Next
  For Each C In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.t82") 
    Me.BindPort(C,"t82out_FC_P_failed","inp", ErrList)
  Next
  For Each C In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.t83") 
    Me.BindPort(C,"t83out_FC_P_A_failed","inp", ErrList)
  Next
  For Each C In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.t84") 
    Me.BindPort(C,"t84out_Command_Rejected","inp", ErrList)
  Next
End Sub

''' <summary>
''' MyBase.New takes the device first and the name second, the reverse of this constructor. The port
''' objects are not kept here. GetSimCore later fetches them by these exact name strings, so a
''' renamed port must be renamed there and in Bind too.
''' </summary>
Public Sub New(ByVal N As String, ByVal D As Simulation_Package.S_SCI_TDS_Receive_TVPS)
  MyBase.New(D, N)
  Me.SetStudioId("af8883d8-d81d-4a82-8a40-ab7962f77fb7")
  With New OutputPort_d75out_Ability_To_Be_Forced_To_Clear("d75out_Ability_To_Be_Forced_To_Clear", Me, D)
    .SetStudioId("95b12f9d-b49e-4b57-92af-f31c48250e8e")
  End With
  With New OutputPort_d75out_Change_Trigger("d75out_Change_Trigger", Me, D)
    .SetStudioId("d0bb970f-98f2-48c1-bce1-b94b78ee3322")
  End With
  With New OutputPort_d75out_Fillinglevel("d75out_Fillinglevel", Me, D)
    .SetStudioId("6c817cc0-a5f4-4d0b-a48c-a82e01844a6f")
  End With
  With New OutputPort_d75out_Occupancy_Status("d75out_Occupancy_Status", Me, D)
    .SetStudioId("1c796d4c-d7a4-465d-b5b8-aac86decb899")
  End With
  With New OutputPort_d75out_Reason_For_Failure("d75out_Reason_For_Failure", Me, D)
    .SetStudioId("f49009c5-0105-4d98-a0c3-1e383f29aa19")
  End With
  With New OutputPort_d82out_FC_P_failed("d82out_FC_P_failed", Me, D)
    .SetStudioId("9f8d4d12-9e81-4ef3-9465-1b32634fe868")
  End With
  With New OutputPort_d83out_FC_P_A_failed("d83out_FC_P_A_failed", Me, D)
    .SetStudioId("bd6f3e48-dac3-4e4e-b654-497c5c5e2fe5")
  End With
  With New OutputPort_d84out_Command_Rejected("d84out_Command_Rejected", Me, D)
    .SetStudioId("4c113d92-d611-48cb-825c-0fa315c9ea52")
  End With
  With New InputPort_P2in("P2in", Me, D)
    .SetStudioId("91bdd4b0-9abc-43b7-a6fd-83502b7dc1fd")
  End With
  With New OutputPort_t75out_TVPS_Occupancy_Status("t75out_TVPS_Occupancy_Status", Me, D)
    .SetStudioId("923aee01-1509-42db-bee7-caf8569edefd")
  End With
  With New OutputPort_t82out_FC_P_failed("t82out_FC_P_failed", Me, D)
    .SetStudioId("5623edf6-e573-4787-9055-c5d908aa192c")
  End With
  With New OutputPort_t83out_FC_P_A_failed("t83out_FC_P_A_failed", Me, D)
    .SetStudioId("91c19c85-1ec7-4722-93a8-2eaf744bbb9b")
  End With
  With New OutputPort_t84out_Command_Rejected("t84out_Command_Rejected", Me, D)
    .SetStudioId("7adc67cd-04f4-404d-883c-f26d17ea30e2")
  End With
End Sub

''' <summary>
''' Every nested port class only forwards to its base. The generic argument sets the value type the
''' port carries, here Boolean; d75out_Fillinglevel uses Integer and the other d-ports use String.
''' </summary>
Public Class OutputPort_d75out_Ability_To_Be_Forced_To_Clear : Inherits OOutputPort(Of Boolean)
Public Sub New (ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S2)
  MyBase.New(N, Core, PortOwner)
End Sub

End Class

Public Class OutputPort_d75out_Change_Trigger : Inherits OOutputPort(Of String)
Public Sub New (ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S2)
  MyBase.New(N, Core, PortOwner)
End Sub

End Class

Public Class OutputPort_d75out_Fillinglevel : Inherits OOutputPort(Of Integer)
Public Sub New (ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S2)
  MyBase.New(N, Core, PortOwner)
End Sub

End Class

Public Class OutputPort_d75out_Occupancy_Status : Inherits OOutputPort(Of String)
Public Sub New (ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S2)
  MyBase.New(N, Core, PortOwner)
End Sub

End Class

Public Class OutputPort_d75out_Reason_For_Failure : Inherits OOutputPort(Of String)
Public Sub New (ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S2)
  MyBase.New(N, Core, PortOwner)
End Sub

End Class

Public Class OutputPort_d82out_FC_P_failed : Inherits OOutputPort(Of String)
Public Sub New (ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S2)
  MyBase.New(N, Core, PortOwner)
End Sub

End Class

Public Class OutputPort_d83out_FC_P_A_failed : Inherits OOutputPort(Of String)
Public Sub New (ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S2)
  MyBase.New(N, Core, PortOwner)
End Sub

End Class

Public Class OutputPort_d84out_Command_Rejected : Inherits OOutputPort(Of String)
Public Sub New (ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S2)
  MyBase.New(N, Core, PortOwner)
End Sub

End Class

''' <summary>
''' P2in is the device's only input port and carries SCI_TDS_Report_TVPS values. Bind never connects
''' it. GetSimCore registers its allowed input signals.
''' </summary>
Public Class InputPort_P2in : Inherits OInputPort(Of Simulation_Package.SCI_TDS_Report_TVPS)
Public Sub New (ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S2)
  MyBase.New(N, Core, PortOwner)
End Sub

End Class

''' <summary>
''' The t-prefixed ports carry EULYNX PulsedOut values, while the d-prefixed ports carry plain
''' Boolean, String or Integer values.
''' </summary>
Public Class OutputPort_t75out_TVPS_Occupancy_Status : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
Public Sub New (ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S2)
  MyBase.New(N, Core, PortOwner)
End Sub

End Class

Public Class OutputPort_t82out_FC_P_failed : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
Public Sub New (ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S2)
  MyBase.New(N, Core, PortOwner)
End Sub

End Class

Public Class OutputPort_t83out_FC_P_A_failed : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
Public Sub New (ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S2)
  MyBase.New(N, Core, PortOwner)
End Sub

End Class

Public Class OutputPort_t84out_Command_Rejected : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
Public Sub New (ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S2)
  MyBase.New(N, Core, PortOwner)
End Sub

End Class

End Class
End Namespace

Namespace Simulator_TDS.SubS_TDSPackage
''' <summary>
''' ToolboxItem(True) lets the designer toolbox offer this component. At run time it reaches the
''' simulation only through the core that GetSimCore creates.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Public Class S2 : Inherits Simulation_Package.S_SCI_TDS_Receive_TVPS
Implements SySimFWK.OISimDevice

''' <summary>
''' WithEvents lets the Handles clauses below hook onto whichever core object is assigned here.
''' </summary>
Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
''' <summary>
''' Default text shown as the control's tooltip, and what the SySimTooltip property returns until it
''' is set.
''' </summary>
Private _SySimTooltip As String = "S2:S_SCI_TDS_Receive_TVPS"
Private LastScanTime As TimeSpan

<System.ComponentModel.Category("SySim")>
<System.ComponentModel.Description("Control Tooltip")>
Public Property SySimTooltip As String
 Set(Val As String)
   _SySimTooltip = Val
 End Set
 Get
   Return _SySimTooltip
 End Get
End Property

''' <summary>
''' GetSimCore creates the core only on the first call and returns that same instance on every later
''' call. All the port lookups and signal registrations sit inside the creation block, so they run
''' once per component.
''' </summary>
Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore _
                 Implements SySimFWK.OISimDevice.GetSimCore
  If Me.SimCore Is Nothing Then
    ' "SubS_TDS.S2" is the name under which other cores can find this one through
    ' GetAllSimCoreNamed, the way Bind here finds "SubS_TDS.d76".
    Me.SimCore = New S2_S_SCI_TDS_Receive_TVPS_In_SubS_TDS("SubS_TDS.S2", Me)
    Dim T As System.Type = Me.GetType()
    Dim BT As System.Type = T.BaseType
    ' The loop climbs from the direct base type up to Object, where BaseType is Nothing. At each
    ' level it looks for an instance property named SimCore, of any case and visibility, and sets
    ' it to the new core. This way base-class code works with the same core that S2 holds. Because
    ' GetProperty also finds inherited properties, one property may be set more than once; each
    ' time it gets the same value.
    Do While BT IsNot Nothing
      Dim PI As System.Reflection.PropertyInfo = BT.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
      If PI IsNot Nothing Then PI.SetValue(Me, Me.SimCore, Nothing)
      BT = BT.BaseType
    Loop
    ' The port members get the objects the core's constructor created. Each string must match the
    ' name given there letter for letter.
    Me.d75out_Ability_To_Be_Forced_To_Clear = Me.SimCore.GetOutPorts("d75out_Ability_To_Be_Forced_To_Clear")
    Me.d75out_Change_Trigger = Me.SimCore.GetOutPorts("d75out_Change_Trigger")
    Me.d75out_Fillinglevel = Me.SimCore.GetOutPorts("d75out_Fillinglevel")
    Me.d75out_Occupancy_Status = Me.SimCore.GetOutPorts("d75out_Occupancy_Status")
    Me.d75out_Reason_For_Failure = Me.SimCore.GetOutPorts("d75out_Reason_For_Failure")
    Me.d82out_FC_P_failed = Me.SimCore.GetOutPorts("d82out_FC_P_failed")
    Me.d83out_FC_P_A_failed = Me.SimCore.GetOutPorts("d83out_FC_P_A_failed")
    Me.d84out_Command_Rejected = Me.SimCore.GetOutPorts("d84out_Command_Rejected")
    Me.P2in = Me.SimCore.GetInPorts("P2in")
    ' Four allowed input signal identifiers are registered on P2in. This happens only inside the
    ' creation block, so repeated GetSimCore calls never register them twice.
    Me.P2in.AddAllowedInputSignal("b4e1a796-0ae4-4fd2-a860-0549bc61db69")
    Me.P2in.AddAllowedInputSignal("811b4b77-eeb6-4f88-a072-16c4db414782")
    Me.P2in.AddAllowedInputSignal("3c6194b6-5c51-4f34-8e65-6455b0b27b8d")
    Me.P2in.AddAllowedInputSignal("8d0bdab7-aa7c-4e10-b66b-9c0d523f5809")
    ' The t-ports are fetched after P2in, but order does not matter here because every port
    ' already exists from the core's constructor.
    Me.t75out_TVPS_Occupancy_Status = Me.SimCore.GetOutPorts("t75out_TVPS_Occupancy_Status")
    Me.t82out_FC_P_failed = Me.SimCore.GetOutPorts("t82out_FC_P_failed")
    Me.t83out_FC_P_A_failed = Me.SimCore.GetOutPorts("t83out_FC_P_A_failed")
    Me.t84out_Command_Rejected = Me.SimCore.GetOutPorts("t84out_Command_Rejected")
  End If
  Return Me.SimCore 
End Function

''' <summary>
''' On each advance to simulation time Tm, a fresh Duration is created and the state machine is
''' stepped through SMQueueStep with Tm and that Duration.
''' </summary>
Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
  Dim D As New SMSupport.Duration: Me.SMQueueStep(Tm, D)
End Sub

''' <summary>
''' The state machine is initialized with False when the simulation starts, so it is set before the
''' first advance event.
''' </summary>
Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
  Me.SMGInitialize(False)
End Sub

''' <summary>
''' At simulation end the state machine is shut down through SMGTerminate, pairing with the
''' SMGInitialize call made at start.
''' </summary>
Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
  Me.SMGTerminate()
End Sub

End Class
End Namespace

Namespace Simulator_TDS.SubS_TDSPackage
''' <summary>
''' This core follows the same pattern for a track-circuit receiving device. It has four d66 outputs
''' and one t66 output, each linked by name. For example, d66out_Disturbance_Status goes to
''' SubS_TDS.d69 and d66out_POM_Status goes to SubS_TDS.d68.
''' </summary>
Public Class S3_S_SCI_TDS_Receive_Track_Circuit_In_SubS_TDS : Inherits SySimFWK.OSimDeviceCore
Public Overrides Sub Bind(ErrList As OErrorList)
  Dim C As OSimDeviceCore = Nothing
  Me.UnBind() 'UnBind from previous binding.
  For Each C In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d66") 
    Me.BindPort(C,"d66out_Ability_To_Be_Forced_To_Clear","inp", ErrList)
  Next
  For Each C In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d69") 
    Me.BindPort(C,"d66out_Disturbance_Status","inp", ErrList)
  Next
  For Each C In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d68") 
    Me.BindPort(C,"d66out_POM_Status","inp", ErrList)
  Next
  For Each C In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.d67") 
    Me.BindPort(C,"d66out_TVPS_Occupancy_Status","inp", ErrList)
  Next
  For Each C In Me.GetSimMaster.GetAllSimCoreNamed("SubS_TDS.t66") 
    Me.BindPort(C,"t66out_TVPS_Occupancy_Status","inp", ErrList)
  Next
End Sub

''' <summary>
''' Ports are created under the names that Bind above passes to BindPort. A name changed in only one
''' place leaves that port unlinked.
''' </summary>
Public Sub New(ByVal N As String, ByVal D As Simulation_Package.S_SCI_TDS_Receive_Track_Circuit)
  MyBase.New(D, N)
  Me.SetStudioId("bf235b71-18ce-47e7-9ba9-e4a93c0aabde")
  With New OutputPort_d66out_Ability_To_Be_Forced_To_Clear("d66out_Ability_To_Be_Forced_To_Clear", Me, D)
    .SetStudioId("0430e38b-45f7-49e5-b802-829295ba5001")
  End With
  With New OutputPort_d66out_Disturbance_Status("d66out_Disturbance_Status", Me, D)
    .SetStudioId("bb0fd363-a646-4d29-80d8-46aac2491232")
  End With
  With New OutputPort_d66out_POM_Status("d66out_POM_Status", Me, D)
    .SetStudioId("c9eebdac-5c7f-41c4-b38d-d854a9dcfe11")
  End With
  With New OutputPort_d66out_TVPS_Occupancy_Status("d66out_TVPS_Occupancy_Status", Me, D)
    .SetStudioId("0d3cc4b6-389a-4d4a-a6d9-bce95faf9395")
  End With
  With New InputPort_P51in("P51in", Me, D)
    .SetStudioId("1aff854d-0ffe-458b-b826-37f8b97984d3")
  End With
  With New OutputPort_t66out_TVPS_Occupancy_Status("t66out_TVPS_Occupancy_Status", Me, D)
    .SetStudioId("67f6caf4-0558-4552-a1db-a16076e403b4")
  End With
End Sub

''' <summary>
''' These port classes take their owner as S3. Apart from that they match the S2 ports, and only the
''' generic argument sets the value type.
''' </summary>
Public Class OutputPort_d66out_Ability_To_Be_Forced_To_Clear : Inherits OOutputPort(Of Boolean)
Public Sub New (ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S3)
  MyBase.New(N, Core, PortOwner)
End Sub

End Class

Public Class OutputPort_d66out_Disturbance_Status : Inherits OOutputPort(Of String)
Public Sub New (ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S3)
  MyBase.New(N, Core, PortOwner)
End Sub

End Class

Public Class OutputPort_d66out_POM_Status : Inherits OOutputPort(Of String)
Public Sub New (ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S3)
  MyBase.New(N, Core, PortOwner)
End Sub

End Class

Public Class OutputPort_d66out_TVPS_Occupancy_Status : Inherits OOutputPort(Of String)
Public Sub New (ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S3)
  MyBase.New(N, Core, PortOwner)
End Sub

End Class

''' <summary>
''' P51in is this device's only input and carries SCI_TDS_Track_Circuits values. Like P2in, Bind
''' does not connect it.
''' </summary>
Public Class InputPort_P51in : Inherits OInputPort(Of Simulation_Package.SCI_TDS_Track_Circuits)
Public Sub New (ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S3)
  MyBase.New(N, Core, PortOwner)
End Sub

End Class

''' <summary>
''' The t66 port carries PulsedOut, unlike its d66 counterpart d66out_TVPS_Occupancy_Status, which
''' carries a String. Both are linked in Bind, to SubS_TDS.t66 and SubS_TDS.d67.
''' </summary>
Public Class OutputPort_t66out_TVPS_Occupancy_Status : Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
Public Sub New (ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As S3)
  MyBase.New(N, Core, PortOwner)
End Sub

End Class

End Class

End Namespace
