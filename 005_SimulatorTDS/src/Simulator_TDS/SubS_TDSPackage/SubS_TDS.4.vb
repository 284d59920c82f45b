' Connects the pulse indicator and pulse button controls of the SubS_TDS board to the SySim
' simulation framework. Each control class builds its device core lazily in GetSimCore. It then
' pushes that core into any SimCore property found on its base types and fetches its one port back
' from the core by name. Each core class creates one port in its constructor. In Bind it clears
' old links and, for the button cores, links its "outp" port to a named port on every core
' registered under a given source name. The two indicator classes also pass the core's advance,
' start and end events to the control's SM routines, so GetSimCore must run before those events
' can reach them.
Namespace Simulator_TDS.SubS_TDSPackage
'************************************************************************************
'*  Class Gen_T12
'************************************************************************************
<System.ComponentModel.ToolboxItem(True)>
Partial Class Gen_T12
  Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
  Implements SySimFWK.OISimDevice


  ''' <summary>
  ''' Design-time property grouped under SySim; its default joins the device name "Gen_T12" with its
  ''' control kind "PulseIndicator".
  ''' </summary>
  <System.ComponentModel.Category("SySim")>
  <ComponentModel.Description("Control Tooltip")>
  Public Property SySimTooltip As String = "Gen_T12:PulseIndicator"


  ''' <summary>
  ''' Returns the single core for this control and builds it only on the first call. Later calls
  ''' return the same object without redoing the setup, so the port field and the base-class SimCore
  ''' values are written once.
  ''' </summary>
  Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
    Dim t As Type

    ' Assigning SimCore also attaches the Handles methods below, because Visual Basic hooks
    ' WithEvents handlers on assignment; until this runs the control receives no simulation
    ' events.
    If SimCore Is Nothing Then
      ' The core name "SubS_TDS.Gen_T12" is the board prefix plus the control name; Bind methods
      ' in other cores look cores up by names of this form.
      SimCore = New Gen_T12_PulseIndicator_In_SubS_TDS("SubS_TDS.Gen_T12", Me)
      ' Starts at the immediate base type. For Gen_T12 the walk goes PulseIndicator, then its own
      ' bases, up to Object, and ends when BaseType returns Nothing after Object.
      t = Me.GetType.BaseType
      While Not t Is Nothing
        Dim p As System.Reflection.PropertyInfo
        ' The flags are added rather than Or-ed. This gives the same mask only because each is a
        ' distinct bit: 1 + 4 + 16 + 32 = 53. The lookup ignores name case and includes non-public
        ' instance properties.
        p = t.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase + System.Reflection.BindingFlags.Instance + System.Reflection.BindingFlags.Public + System.Reflection.BindingFlags.NonPublic)
        If Not p Is Nothing Then
          ' Gives the ancestor's SimCore property the same core built here, so base-class code
          ' reading its own SimCore sees this object.
          p.SetValue(Me, SimCore)
        End If
        t = t.BaseType
      End While

      ' The string "inp" must match the name used when the core's constructor created the port.
      ' DirectCast throws InvalidCastException if that port carries another data type; a Nothing
      ' result is stored as Nothing.
      inp = DirectCast(SimCore.GetInPorts("inp"), SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))
    End If

    Return (SimCore)
  End Function


  ''' <summary>
  ''' Runs on each advance event from the core. A new Duration is made on every call and passed with
  ''' the target time to SMQueueStep; it is not read afterwards here, so nothing carries between
  ''' advances through this method.
  ''' </summary>
  Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
    Dim Secs As New SMSupport.Duration

    SMQueueStep(Tm, Secs)

  End Sub


  Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart

    ' Initialises the control's state machine with False at simulation start; this handler is only
    ' attached once GetSimCore has assigned SimCore.
    SMGInitialize(False)
  End Sub


  '****************************************
  '*  Function OnSimulationEnd
  '****************************************/
  Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd

    ' Shuts the state machine down on the core's end event, pairing with the SMGInitialize call
    ' made at start.
    SMGTerminate()
  End Sub

End Class


'************************************************************************************
'*  Class Gen_T12N_PulseIndicator_In_SubS_TDS
'************************************************************************************
Public Class Gen_T12N_PulseIndicator_In_SubS_TDS
  Inherits SySimFWK.OSimDeviceCore

  '*  Function Bind
  '****************************************/
  Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
    ' Clears any earlier links and creates none, so this core makes no bindings from its own side;
    ' calling Bind again leaves it in the same state.
    UnBind()

  End Sub


  '****************************************
  '*  New Constructor
  '****************************************/
  Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
    ' The base constructor takes the control first and the name second, the reverse of this
    ' constructor's parameter order.
    MyBase.New(D, N)

    ' Fixed GUID identifier for this core; each core and each port in the namespace has its own
    ' distinct value.
    SetStudioId("3deafe4a-b5d6-480b-902c-b3e132e79275")


    '****************************************
    '*  Input Port inp Declaration at BOARD 
    '****************************************/
    With New InputPort_inp("inp", Me, D)
      ' The port object is referenced only inside this With block. GetSimCore later retrieves it
      ' from the core by the name "inp", so renaming it here requires the same change there.
      .SetStudioId("115ef518-d3c7-4142-a70e-0dfe60445070")


    End With

  End Sub


  '****************************************
  '*  Input Port inp
  '****************************************/
  Public Class InputPort_inp
    Inherits SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

    ''' <summary>
    ''' PortOwner is typed Gen_T12N, but the core constructor passes a PulseIndicator. The
    ''' conversion therefore happens at run time, and the control passed in must really be a
    ''' Gen_T12N; GetSimCore ensures this by passing Me.
    ''' </summary>
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Gen_T12N)
      MyBase.New(N, Core, PortOwner)


    End Sub


  End Class


End Class


'************************************************************************************
'*  Class Gen_T12N
'************************************************************************************
<System.ComponentModel.ToolboxItem(True)>
Partial Class Gen_T12N
  Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
  Implements SySimFWK.OISimDevice


  ''' <summary>
  ''' Default tooltip text pairs "Gen_T12N" with "PulseIndicator", in the same design-time SySim
  ''' category as the other controls.
  ''' </summary>
  <System.ComponentModel.Category("SySim")>
  <ComponentModel.Description("Control Tooltip")>
  Public Property SySimTooltip As String = "Gen_T12N:PulseIndicator"


  ''' <summary>
  ''' Same lazy setup as Gen_T12, but it builds the core class defined in this namespace, whose Bind
  ''' makes no links.
  ''' </summary>
  Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
    Dim t As Type

    ' The first call both creates the core and, through WithEvents, attaches the three handlers
    ' below; nothing in this file clears SimCore again.
    If SimCore Is Nothing Then
      ' Registered as "SubS_TDS.Gen_T12N"; a lookup under the name "SubS_TDS.Gen_T12" does not
      ' match it.
      SimCore = New Gen_T12N_PulseIndicator_In_SubS_TDS("SubS_TDS.Gen_T12N", Me)
      t = Me.GetType.BaseType
      While Not t Is Nothing
        Dim p As System.Reflection.PropertyInfo
        ' Mask 53, the same as IgnoreCase Or Instance Or Public Or NonPublic, since no two of
        ' these flags share a bit.
        p = t.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase + System.Reflection.BindingFlags.Instance + System.Reflection.BindingFlags.Public + System.Reflection.BindingFlags.NonPublic)
        If Not p Is Nothing Then
          ' Each ancestor level that exposes a SimCore property receives the same core object.
          p.SetValue(Me, SimCore)
        End If
        t = t.BaseType
      End While

      ' Reads back the "inp" port made by the Gen_T12N core's constructor; it is typed PulsedIn,
      ' the same type InputPort_inp is declared with.
      inp = DirectCast(SimCore.GetInPorts("inp"), SySimFWK.OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn))
    End If

    Return (SimCore)
  End Function


  Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
    Dim Secs As New SMSupport.Duration

    ' The target time Tm goes to SMQueueStep together with a Duration made fresh for this call.
    SMQueueStep(Tm, Secs)

  End Sub


  Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart

    ' Runs when the simulation starts; the False argument is the same one Gen_T12 passes.
    SMGInitialize(False)
  End Sub


  '****************************************
  '*  Function OnSimulationEnd
  '****************************************/
  Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd

    ' Matching teardown for the SMGInitialize call made at start.
    SMGTerminate()
  End Sub

End Class


'************************************************************************************
'*  Class Gen_T2_PulseButton_In_SubS_TDS
'************************************************************************************
Public Class Gen_T2_PulseButton_In_SubS_TDS
  Inherits SySimFWK.OSimDeviceCore

  '*  Function Bind
  '****************************************/
  Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
    ' Loop variable; its initial Nothing is replaced on each pass of the For Each.
    Dim FromCore As SySimFWK.OSimDeviceCore = Nothing
    ' Runs before any new links are made, so every Bind starts from an unbound core.
    UnBind()

    ' Links to every core registered as "SubS_TDS.F2gen". With zero matches the loop body never
    ' runs and outp stays unlinked; with two matches BindPort is called twice.
    For Each FromCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F2gen")
      ' Pairs this core's port "outp" with the port name "T2in_Power_Off_Detected" on the source
      ' core; ErrList is handed on for BindPort to record problems.
      BindPort(FromCore, "outp", "T2in_Power_Off_Detected", ErrList)
    Next
  End Sub


  '****************************************
  '*  New Constructor
  '****************************************/
  Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
    ' Control first, name second, as in the other core constructors.
    MyBase.New(D, N)

    ' Distinct identifier for the Gen_T2 core.
    SetStudioId("06025118-6725-4b71-a254-67b378b9cce2")


    '****************************************
    '*  Output Port outp Declaration at BOARD 
    '****************************************/
    With New OutputPort_outp("outp", Me, D)
      ' The output port is created under the name "outp", the same name Bind uses and GetSimCore
      ' reads back.
      .SetStudioId("dfb2f930-b949-49c6-8469-90c39d594896")


    End With

  End Sub


  '****************************************
  '*  Output Port outp
  '****************************************/
  Public Class OutputPort_outp
    Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

    ''' <summary>
    ''' The PulseButton passed by the core constructor is converted to Gen_T2 at run time, so it
    ''' must be a Gen_T2; GetSimCore passes Me.
    ''' </summary>
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Gen_T2)
      MyBase.New(N, Core, PortOwner)


    End Sub


  End Class


End Class


'************************************************************************************
'*  Class Gen_T2
'************************************************************************************
<System.ComponentModel.ToolboxItem(True)>
Partial Class Gen_T2
  Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
  Implements SySimFWK.OISimDevice


  <System.ComponentModel.Category("SySim")>
  <ComponentModel.Description("Control Tooltip")>
  Public Property SySimTooltip As String = "Gen_T2:PulseButton"


  ''' <summary>
  ''' Same lazy setup as the indicator controls, but the core exposes an output port, and this class
  ''' has no event handlers, so advance, start and end events call nothing in this file for it.
  ''' </summary>
  Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
    Dim t As Type

    If SimCore Is Nothing Then
      ' Core name "SubS_TDS.Gen_T2", built from the board prefix and the control name.
      SimCore = New Gen_T2_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T2", Me)
      t = Me.GetType.BaseType
      While Not t Is Nothing
        Dim p As System.Reflection.PropertyInfo
        ' Mask 53 (1 + 4 + 16 + 32), matching the indicator classes.
        p = t.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase + System.Reflection.BindingFlags.Instance + System.Reflection.BindingFlags.Public + System.Reflection.BindingFlags.NonPublic)
        If Not p Is Nothing Then
          p.SetValue(Me, SimCore)
        End If
        t = t.BaseType
      End While

      ' Cast to the PulsedOut output port type; the name must match the "outp" given in the Gen_T2
      ' core constructor.
      outp = DirectCast(SimCore.GetOutPorts("outp"), SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut))
    End If

    Return (SimCore)
  End Function


End Class


'************************************************************************************
'*  Class Gen_T20_PulseButton_In_SubS_TDS
'************************************************************************************
Public Class Gen_T20_PulseButton_In_SubS_TDS
  Inherits SySimFWK.OSimDeviceCore

  '*  Function Bind
  '****************************************/
  Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
    Dim FromCore As SySimFWK.OSimDeviceCore = Nothing
    UnBind()

    ' Sources are the cores named "SubS_TDS.S1Gen"; zero, one or many may match, and each gets its
    ' own BindPort call.
    For Each FromCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1Gen")
      ' Links outp with "T20in_Protocol_Error" on each S1Gen core; Gen_T20N uses the same port
      ' name but a different source core name.
      BindPort(FromCore, "outp", "T20in_Protocol_Error", ErrList)
    Next
  End Sub


  '****************************************
  '*  New Constructor
  '****************************************/
  Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
    MyBase.New(D, N)

    ' Distinct identifier for the Gen_T20 core.
    SetStudioId("c2212076-b20c-450d-8472-bf8f2d05ced3")


    '****************************************
    '*  Output Port outp Declaration at BOARD 
    '****************************************/
    With New OutputPort_outp("outp", Me, D)
      .SetStudioId("3d6f375c-f6d6-4715-8efd-271d371b8212")


    End With

  End Sub


  '****************************************
  '*  Output Port outp
  '****************************************/
  Public Class OutputPort_outp
    Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

    ''' <summary>
    ''' The control reaching this port must be a Gen_T20 at run time, since PortOwner is narrowed
    ''' from PulseButton.
    ''' </summary>
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Gen_T20)
      MyBase.New(N, Core, PortOwner)


    End Sub


  End Class


End Class


'************************************************************************************
'*  Class Gen_T20
'************************************************************************************
<System.ComponentModel.ToolboxItem(True)>
Partial Class Gen_T20
  Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
  Implements SySimFWK.OISimDevice


  <System.ComponentModel.Category("SySim")>
  <ComponentModel.Description("Control Tooltip")>
  Public Property SySimTooltip As String = "Gen_T20:PulseButton"


  Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
    Dim t As Type

    If SimCore Is Nothing Then
      ' Registered as "SubS_TDS.Gen_T20".
      SimCore = New Gen_T20_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T20", Me)
      t = Me.GetType.BaseType
      While Not t Is Nothing
        Dim p As System.Reflection.PropertyInfo
        p = t.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase + System.Reflection.BindingFlags.Instance + System.Reflection.BindingFlags.Public + System.Reflection.BindingFlags.NonPublic)
        If Not p Is Nothing Then
          p.SetValue(Me, SimCore)
        End If
        t = t.BaseType
      End While

      ' Reads back the "outp" port made by the Gen_T20 core constructor.
      outp = DirectCast(SimCore.GetOutPorts("outp"), SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut))
    End If

    Return (SimCore)
  End Function


End Class


'************************************************************************************
'*  Class Gen_T20N_PulseButton_In_SubS_TDS
'************************************************************************************
Public Class Gen_T20N_PulseButton_In_SubS_TDS
  Inherits SySimFWK.OSimDeviceCore

  '*  Function Bind
  '****************************************/
  Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
    Dim FromCore As SySimFWK.OSimDeviceCore = Nothing
    UnBind()

    ' Same target port name as the Gen_T20 core, but the sources are cores named "SubS_TDS.F1gen"
    ' rather than "SubS_TDS.S1Gen".
    For Each FromCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1gen")
      ' Each F1gen core's "T20in_Protocol_Error" port is paired with this core's outp.
      BindPort(FromCore, "outp", "T20in_Protocol_Error", ErrList)
    Next
  End Sub


  '****************************************
  '*  New Constructor
  '****************************************/
  Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
    MyBase.New(D, N)

    SetStudioId("d9dcaff0-c746-48e7-b76d-4890729f7606")


    '****************************************
    '*  Output Port outp Declaration at BOARD 
    '****************************************/
    With New OutputPort_outp("outp", Me, D)
      .SetStudioId("6a3cfbff-641e-48d2-959e-1445d824ebd7")


    End With

  End Sub


  '****************************************
  '*  Output Port outp
  '****************************************/
  Public Class OutputPort_outp
    Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

    ''' <summary>
    ''' Narrowed at run time from the PulseButton passed in, so the control must be a Gen_T20N.
    ''' </summary>
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Gen_T20N)
      MyBase.New(N, Core, PortOwner)


    End Sub


  End Class


End Class


'************************************************************************************
'*  Class Gen_T20N
'************************************************************************************
<System.ComponentModel.ToolboxItem(True)>
Partial Class Gen_T20N
  Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
  Implements SySimFWK.OISimDevice


  <System.ComponentModel.Category("SySim")>
  <ComponentModel.Description("Control Tooltip")>
  Public Property SySimTooltip As String = "Gen_T20N:PulseButton"


  Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
    Dim t As Type

    If SimCore Is Nothing Then
      ' Registered as "SubS_TDS.Gen_T20N", separate from "SubS_TDS.Gen_T20".
      SimCore = New Gen_T20N_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T20N", Me)
      t = Me.GetType.BaseType
      While Not t Is Nothing
        Dim p As System.Reflection.PropertyInfo
        p = t.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase + System.Reflection.BindingFlags.Instance + System.Reflection.BindingFlags.Public + System.Reflection.BindingFlags.NonPublic)
        If Not p Is Nothing Then
          p.SetValue(Me, SimCore)
        End If
        t = t.BaseType
      End While

      ' The port name must match the "outp" created in the Gen_T20N core constructor.
      outp = DirectCast(SimCore.GetOutPorts("outp"), SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut))
    End If

    Return (SimCore)
  End Function


End Class


'************************************************************************************
'*  Class Gen_T21_PulseButton_In_SubS_TDS
'************************************************************************************
Public Class Gen_T21_PulseButton_In_SubS_TDS
  Inherits SySimFWK.OSimDeviceCore

  '*  Function Bind
  '****************************************/
  Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
    Dim FromCore As SySimFWK.OSimDeviceCore = Nothing
    UnBind()

    ' Sources are the cores named "SubS_TDS.S1Gen", as for Gen_T20 and Gen_T22, but with a
    ' different target port.
    For Each FromCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1Gen")
      ' Pairs outp with "T21in_Formal_Telegram_Error"; problems go into the shared ErrList.
      BindPort(FromCore, "outp", "T21in_Formal_Telegram_Error", ErrList)
    Next
  End Sub


  '****************************************
  '*  New Constructor
  '****************************************/
  Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
    MyBase.New(D, N)

    SetStudioId("da2c3f9f-c675-4db2-b840-97f5437df628")


    '****************************************
    '*  Output Port outp Declaration at BOARD 
    '****************************************/
    With New OutputPort_outp("outp", Me, D)
      .SetStudioId("fb6689a8-25a1-41db-9344-73a00c996344")


    End With

  End Sub


  '****************************************
  '*  Output Port outp
  '****************************************/
  Public Class OutputPort_outp
    Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

    ''' <summary>
    ''' Must receive a Gen_T21 at run time, because PortOwner is narrowed from PulseButton.
    ''' </summary>
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Gen_T21)
      MyBase.New(N, Core, PortOwner)


    End Sub


  End Class


End Class


'************************************************************************************
'*  Class Gen_T21
'************************************************************************************
<System.ComponentModel.ToolboxItem(True)>
Partial Class Gen_T21
  Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
  Implements SySimFWK.OISimDevice


  <System.ComponentModel.Category("SySim")>
  <ComponentModel.Description("Control Tooltip")>
  Public Property SySimTooltip As String = "Gen_T21:PulseButton"


  Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
    Dim t As Type

    If SimCore Is Nothing Then
      ' Registered as "SubS_TDS.Gen_T21".
      SimCore = New Gen_T21_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T21", Me)
      t = Me.GetType.BaseType
      While Not t Is Nothing
        Dim p As System.Reflection.PropertyInfo
        p = t.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase + System.Reflection.BindingFlags.Instance + System.Reflection.BindingFlags.Public + System.Reflection.BindingFlags.NonPublic)
        If Not p Is Nothing Then
          p.SetValue(Me, SimCore)
        End If
        t = t.BaseType
      End While

      ' Reads back the "outp" port created by the Gen_T21 core constructor.
      outp = DirectCast(SimCore.GetOutPorts("outp"), SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut))
    End If

    Return (SimCore)
  End Function


End Class


'************************************************************************************
'*  Class Gen_T21N_PulseButton_In_SubS_TDS
'************************************************************************************
Public Class Gen_T21N_PulseButton_In_SubS_TDS
  Inherits SySimFWK.OSimDeviceCore

  '*  Function Bind
  '****************************************/
  Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
    Dim FromCore As SySimFWK.OSimDeviceCore = Nothing
    UnBind()

    ' Mirrors the Gen_T21 core but draws from "SubS_TDS.F1gen" cores, the same source Gen_T20N
    ' uses.
    For Each FromCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1gen")
      BindPort(FromCore, "outp", "T21in_Formal_Telegram_Error", ErrList)
    Next
  End Sub


  '****************************************
  '*  New Constructor
  '****************************************/
  Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
    MyBase.New(D, N)

    SetStudioId("c1da2a80-ebbc-482b-8a8c-b31e5f849b07")


    '****************************************
    '*  Output Port outp Declaration at BOARD 
    '****************************************/
    With New OutputPort_outp("outp", Me, D)
      .SetStudioId("295df120-10da-473d-b61d-e46adcb68cd2")


    End With

  End Sub


  '****************************************
  '*  Output Port outp
  '****************************************/
  Public Class OutputPort_outp
    Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

    ''' <summary>
    ''' Must receive a Gen_T21N at run time.
    ''' </summary>
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Gen_T21N)
      MyBase.New(N, Core, PortOwner)


    End Sub


  End Class


End Class


'************************************************************************************
'*  Class Gen_T21N
'************************************************************************************
<System.ComponentModel.ToolboxItem(True)>
Partial Class Gen_T21N
  Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
  Implements SySimFWK.OISimDevice


  <System.ComponentModel.Category("SySim")>
  <ComponentModel.Description("Control Tooltip")>
  Public Property SySimTooltip As String = "Gen_T21N:PulseButton"


  Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
    Dim t As Type

    If SimCore Is Nothing Then
      ' Registered as "SubS_TDS.Gen_T21N".
      SimCore = New Gen_T21N_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T21N", Me)
      t = Me.GetType.BaseType
      While Not t Is Nothing
        Dim p As System.Reflection.PropertyInfo
        p = t.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase + System.Reflection.BindingFlags.Instance + System.Reflection.BindingFlags.Public + System.Reflection.BindingFlags.NonPublic)
        If Not p Is Nothing Then
          p.SetValue(Me, SimCore)
        End If
        t = t.BaseType
      End While

      ' Relies on the port name "outp" set in the Gen_T21N core constructor.
      outp = DirectCast(SimCore.GetOutPorts("outp"), SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut))
    End If

    Return (SimCore)
  End Function


End Class


'************************************************************************************
'*  Class Gen_T22_PulseButton_In_SubS_TDS
'************************************************************************************
Public Class Gen_T22_PulseButton_In_SubS_TDS
  Inherits SySimFWK.OSimDeviceCore

  '*  Function Bind
  '****************************************/
  Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
    Dim FromCore As SySimFWK.OSimDeviceCore = Nothing
    UnBind()

    ' Third device fed from "SubS_TDS.S1Gen" cores.
    For Each FromCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1Gen")
      ' Target port "T22in_Content_Telegram_Error"; unlike T20 and T21, this file has no F1gen
      ' counterpart for it.
      BindPort(FromCore, "outp", "T22in_Content_Telegram_Error", ErrList)
    Next
  End Sub


  '****************************************
  '*  New Constructor
  '****************************************/
  Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
    MyBase.New(D, N)

    SetStudioId("f6497b06-1050-4a1f-ac13-7894ea16e290")


    '****************************************
    '*  Output Port outp Declaration at BOARD 
    '****************************************/
    With New OutputPort_outp("outp", Me, D)
      .SetStudioId("bf8d9654-4e1a-40dd-9c21-98a2bb8c1092")


    End With

  End Sub


  '****************************************
  '*  Output Port outp
  '****************************************/
  Public Class OutputPort_outp
    Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

    ''' <summary>
    ''' Must receive a Gen_T22 at run time, since PortOwner is narrowed from PulseButton.
    ''' </summary>
    Public Sub New(N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Gen_T22)
      MyBase.New(N, Core, PortOwner)


    End Sub


  End Class


End Class


'************************************************************************************
'*  Class Gen_T22
'************************************************************************************
<System.ComponentModel.ToolboxItem(True)>
Partial Class Gen_T22
  Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
  Implements SySimFWK.OISimDevice


  <System.ComponentModel.Category("SySim")>
  <ComponentModel.Description("Control Tooltip")>
  Public Property SySimTooltip As String = "Gen_T22:PulseButton"


  Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
    Dim t As Type

    If SimCore Is Nothing Then
      ' Registered as "SubS_TDS.Gen_T22".
      SimCore = New Gen_T22_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T22", Me)
      t = Me.GetType.BaseType
      While Not t Is Nothing
        Dim p As System.Reflection.PropertyInfo
        p = t.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase + System.Reflection.BindingFlags.Instance + System.Reflection.BindingFlags.Public + System.Reflection.BindingFlags.NonPublic)
        If Not p Is Nothing Then
          p.SetValue(Me, SimCore)
        End If
        t = t.BaseType
      End While

      outp = DirectCast(SimCore.GetOutPorts("outp"), SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut))
    End If

    ' Returns the cached core; once SimCore is set, every later call skips straight to this line.
    Return (SimCore)
  End Function


End Class


End Namespace
