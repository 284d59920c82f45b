' Wraps EULYNX pulse indicator and pulse button controls as simulation devices, giving each
' control a device core that owns its single port. Each control creates its core lazily in
' GetSimCore, pushes that core into any SimCore property of its base types, then fetches the port
' by name into its inherited inp or outp member. Indicator cores own a PulsedIn input port and
' bind nothing themselves, while their controls forward the core's start, advance and end events
' to the state-machine calls. Button cores own a PulsedOut output port and, in Bind, connect it to
' named ports on every core registered as SubS_IO_SR.IO_SCI_GEN_FS, plus SubS_IO_SR.IO_SCI_GEN_SP
' for T5X and SCP_Disconnected. The core and port name strings are the keys all these lookups and
' bindings match on.
Imports EULYNX_Profile.Controls
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Controls.PulseIndicator
Imports SySimFWK
Imports SMSupport

Namespace Simulator_IO.SubS_IO_SRPackage

  ''' <summary>
  ''' Device core for SCI_T14X that holds the input port "inp" the control reads.
  ''' </summary>
  Public Class SCI_T14X_PulseIndicator_In_SubS_IO_SR
    Inherits OSimDeviceCore


    ''' <summary>
    ''' Only drops existing bindings and connects nothing, so any link to inp has to come from
    ''' another core's Bind.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
      Dim Slave As OSimDeviceCore = Nothing

      UnBind()
    End Sub

    ''' <summary>
    ''' N is the name other cores search for. D must be an SCI_T14X at run time, because the port's
    ''' owner parameter is that type and this PulseIndicator reference is narrowed to it when the
    ''' port is built; any other indicator fails with a cast error.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
      ' The base takes the control first and the name second, the reverse of this constructor's
      ' order.
      MyBase.New(D, N)


      SetStudioId("142ec05e-87cf-4a25-9cab-b168f192eebc")
      ' Declared as Object, so SetStudioId on the next line is resolved by late binding at run
      ' time. The port is not kept in a field; GetSimCore finds it again by the name "inp", so
      ' both strings must stay equal.
      Dim Inp_port_inp As Object = New InputPort_inp("inp", Me, D)
      Inp_port_inp.SetStudioId("cd147bc6-4dff-4171-8747-a0576f2a3087")
    End Sub

    ''' <summary>
    ''' Input port carrying PulsedIn values, whose owner must be an SCI_T14X.
    ''' </summary>
    Public Class InputPort_inp
      Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

      Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_T14X)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class


  End Class

  ''' <summary>
  ''' Pulse indicator control that takes part in the simulation through its own
  ''' SCI_T14X_PulseIndicator_In_SubS_IO_SR core.
  ''' </summary>
  <System.ComponentModel.ToolboxItem(True)>
  Public Class SCI_T14X
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice

    Private LastScanTime As TimeSpan

    ''' <summary>
    ''' Because this is WithEvents, the Handles clauses below attach only when a core is assigned,
    ''' which first happens in GetSimCore; until then no simulation event reaches this control.
    ''' </summary>
    Protected WithEvents SimCore As OSimDeviceCore


    ''' <summary>
    ''' On each advance the target time Tm is queued as a step together with a fresh Duration.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
      SMQueueStep(Tm, New Duration)
    End Sub

    ''' <summary>
    ''' Start calls SMGInitialize with False and end calls SMGTerminate, so the state machine runs
    ''' only between these two core events.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
      SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
      SMGTerminate()
    End Sub

    ''' <summary>
    ''' Default tooltip text; the attributes put the property under the SySim category in a designer
    ''' property grid.
    ''' </summary>
    Private _SySimTooltip As String = "SCI_T14X:PulseIndicator"
    <System.ComponentModel.Description("Control Tooltip")> <System.ComponentModel.Category("SySim")> Public Property SySimTooltip As String
      Get
        Return _SySimTooltip
      End Get
      Set(value As String)
        _SySimTooltip = value
      End Set
    End Property

    ''' <summary>
    ''' Builds the core on the first call and returns that same instance on every later call;
    ''' Overridable so a derived control can supply its own.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      If SimCore Is Nothing Then
        ' "SubS_IO_SR.SCI_T14X" is the name by which other cores find this one.
        SimCore = New Simulator_IO.SubS_IO_SRPackage.SCI_T14X_PulseIndicator_In_SubS_IO_SR("SubS_IO_SR.SCI_T14X", Me)
        Dim DrvT As Type = Me.GetType
        Dim BaseT As Type = DrvT.BaseType
        ' Walks from the direct base type up the chain; the runtime type itself is not inspected.
        ' Every ancestor exposing a property called SimCore, in any letter case and any
        ' visibility, gets this core, so base-class code shares the one instance. For example, a
        ' chain SCI_T14X, PulseIndicator, up to Object sets each level that has such a property
        ' once.
        While BaseT IsNot Nothing
          Dim FInfo As System.Reflection.PropertyInfo = BaseT.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
          If FInfo IsNot Nothing Then FInfo.SetValue(Me, SimCore, Nothing)
          BaseT = BaseT.BaseType
        End While


        ' Reads back the port made in the core's constructor by name; it must come after the core
        ' exists and runs only on the first call.
        inp = SimCore.GetInPorts("inp")

      End If
      Return SimCore
    End Function
  End Class


  ''' <summary>
  ''' Core for SCI_T15X, laid out like the T14X core but with its own name and identifiers.
  ''' </summary>
  Public Class SCI_T15X_PulseIndicator_In_SubS_IO_SR
    Inherits OSimDeviceCore


    ''' <summary>
    ''' Only drops existing bindings; inp gets connected from elsewhere, if at all.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
      Dim Slave As OSimDeviceCore = Nothing

      UnBind()
    End Sub

    ''' <summary>
    ''' D must be an SCI_T15X at run time, since the port owner is narrowed to that type.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
      MyBase.New(D, N)


      SetStudioId("8dbe4e5d-207e-49e7-99ee-665ab7b64bc4")
      ' The name "inp" is what GetSimCore later looks up, so the two must match.
      Dim Inp_port_inp As Object = New InputPort_inp("inp", Me, D)
      Inp_port_inp.SetStudioId("bfbab563-d01b-4025-aa44-827de5189d91")
    End Sub

    Public Class InputPort_inp
      Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

      Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_T15X)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class


  End Class

  ''' <summary>
  ''' Pulse indicator control driven by its SCI_T15X_PulseIndicator_In_SubS_IO_SR core.
  ''' </summary>
  <System.ComponentModel.ToolboxItem(True)>
  Public Class SCI_T15X
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice

    Private LastScanTime As TimeSpan

    Protected WithEvents SimCore As OSimDeviceCore


    ''' <summary>
    ''' Handlers attach once GetSimCore assigns the core; each advance queues a step at Tm.
    ''' </summary>
    Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
      SMQueueStep(Tm, New Duration)
    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
      SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
      SMGTerminate()
    End Sub

    Private _SySimTooltip As String = "SCI_T15X:PulseIndicator"
    <System.ComponentModel.Description("Control Tooltip")> <System.ComponentModel.Category("SySim")> Public Property SySimTooltip As String
      Get
        Return _SySimTooltip
      End Get
      Set(value As String)
        _SySimTooltip = value
      End Set
    End Property

    ''' <summary>
    ''' Creates the core once, shares it with every base type's SimCore property and reads back the
    ''' inp port.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      If SimCore Is Nothing Then
        SimCore = New Simulator_IO.SubS_IO_SRPackage.SCI_T15X_PulseIndicator_In_SubS_IO_SR("SubS_IO_SR.SCI_T15X", Me)
        Dim DrvT As Type = Me.GetType
        Dim BaseT As Type = DrvT.BaseType
        While BaseT IsNot Nothing
          Dim FInfo As System.Reflection.PropertyInfo = BaseT.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
          If FInfo IsNot Nothing Then FInfo.SetValue(Me, SimCore, Nothing)
          BaseT = BaseT.BaseType
        End While


        ' Depends on the core above having been built with a port named "inp".
        inp = SimCore.GetInPorts("inp")

      End If
      Return SimCore
    End Function
  End Class


  ''' <summary>
  ''' Core for SCI_T20X that owns the output port "outp".
  ''' </summary>
  Public Class SCI_T20X_PulseButton_In_SubS_IO_SR
    Inherits OSimDeviceCore


    ''' <summary>
    ''' Clears old bindings, then pairs the local outp with the port T20in_Protocol_Error on every
    ''' core named SubS_IO_SR.IO_SCI_GEN_FS, reporting problems into ErrList. With no such core,
    ''' outp stays unbound; with two, it is bound twice.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
      Dim Slave As OSimDeviceCore = Nothing

      UnBind()
      For Each Slave In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_FS")
        BindPort(Slave, "outp", "T20in_Protocol_Error", ErrList)
      Next
    End Sub

    ''' <summary>
    ''' D must be an SCI_T20X at run time, as the port owner parameter is that type.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      MyBase.New(D, N)


      SetStudioId("48a09670-75ec-4b84-a45b-c2d23519e0cc")
      ' Late-bound through Object; "outp" must match the name GetSimCore asks for.
      Dim Out_port_outp As Object = New OutputPort_outp("outp", Me, D)
      Out_port_outp.SetStudioId("22a7097b-178a-44e0-9a91-3a2cd02d5fc1")
    End Sub

    ''' <summary>
    ''' Output port carrying PulsedOut values, owned by an SCI_T20X.
    ''' </summary>
    Public Class OutputPort_outp
      Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

      Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_T20X)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class


  End Class

  ''' <summary>
  ''' Pulse button control backed by an SCI_T20X_PulseButton_In_SubS_IO_SR core; unlike the
  ''' indicators it handles no core events, so nothing is stepped here.
  ''' </summary>
  <System.ComponentModel.ToolboxItem(True)>
  Public Class SCI_T20X
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    Private LastScanTime As TimeSpan

    Protected WithEvents SimCore As OSimDeviceCore


    Private _SySimTooltip As String = "SCI_T20X:PulseButton"
    <System.ComponentModel.Description("Control Tooltip")> <System.ComponentModel.Category("SySim")> Public Property SySimTooltip As String
      Get
        Return _SySimTooltip
      End Get
      Set(value As String)
        _SySimTooltip = value
      End Set
    End Property

    ''' <summary>
    ''' Lazily creates the core, pushes it into each base type's SimCore property, then fetches
    ''' outp.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      If SimCore Is Nothing Then
        SimCore = New Simulator_IO.SubS_IO_SRPackage.SCI_T20X_PulseButton_In_SubS_IO_SR("SubS_IO_SR.SCI_T20X", Me)
        Dim DrvT As Type = Me.GetType
        Dim BaseT As Type = DrvT.BaseType
        While BaseT IsNot Nothing
          Dim FInfo As System.Reflection.PropertyInfo = BaseT.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
          If FInfo IsNot Nothing Then FInfo.SetValue(Me, SimCore, Nothing)
          BaseT = BaseT.BaseType
        End While


        ' Retrieves the output port by the same name used in the core constructor.
        outp = SimCore.GetOutPorts("outp")

      End If
      Return SimCore
    End Function
  End Class


  ''' <summary>
  ''' Core for SCI_T21X owning a single output port "outp".
  ''' </summary>
  Public Class SCI_T21X_PulseButton_In_SubS_IO_SR
    Inherits OSimDeviceCore


    ''' <summary>
    ''' Rebinds from scratch: outp is paired with T21in_Formal_Telegram_Error on every
    ''' SubS_IO_SR.IO_SCI_GEN_FS core found.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
      Dim Slave As OSimDeviceCore = Nothing

      UnBind()
      For Each Slave In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_FS")
        BindPort(Slave, "outp", "T21in_Formal_Telegram_Error", ErrList)
      Next
    End Sub

    ''' <summary>
    ''' D must be an SCI_T21X at run time or building the port fails.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      MyBase.New(D, N)


      SetStudioId("1d872b97-ac9f-4c82-94b3-37a685dbac13")
      Dim Out_port_outp As Object = New OutputPort_outp("outp", Me, D)
      Out_port_outp.SetStudioId("da503736-8561-4c97-9379-98c492e098b6")
    End Sub

    ''' <summary>
    ''' PulsedOut output port with an SCI_T21X owner.
    ''' </summary>
    Public Class OutputPort_outp
      Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

      Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_T21X)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class


  End Class

  ''' <summary>
  ''' Button control whose port is wired through its SCI_T21X_PulseButton_In_SubS_IO_SR core.
  ''' </summary>
  <System.ComponentModel.ToolboxItem(True)>
  Public Class SCI_T21X
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    Private LastScanTime As TimeSpan

    Protected WithEvents SimCore As OSimDeviceCore


    Private _SySimTooltip As String = "SCI_T21X:PulseButton"
    <System.ComponentModel.Description("Control Tooltip")> <System.ComponentModel.Category("SySim")> Public Property SySimTooltip As String
      Get
        Return _SySimTooltip
      End Get
      Set(value As String)
        _SySimTooltip = value
      End Set
    End Property

    ''' <summary>
    ''' First call creates and spreads the core up the base types; later calls just return it.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      If SimCore Is Nothing Then
        SimCore = New Simulator_IO.SubS_IO_SRPackage.SCI_T21X_PulseButton_In_SubS_IO_SR("SubS_IO_SR.SCI_T21X", Me)
        Dim DrvT As Type = Me.GetType
        Dim BaseT As Type = DrvT.BaseType
        While BaseT IsNot Nothing
          Dim FInfo As System.Reflection.PropertyInfo = BaseT.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
          If FInfo IsNot Nothing Then FInfo.SetValue(Me, SimCore, Nothing)
          BaseT = BaseT.BaseType
        End While


        outp = SimCore.GetOutPorts("outp")

      End If
      Return SimCore
    End Function
  End Class


  ''' <summary>
  ''' Core for SCI_T22X owning a single output port "outp".
  ''' </summary>
  Public Class SCI_T22X_PulseButton_In_SubS_IO_SR
    Inherits OSimDeviceCore


    ''' <summary>
    ''' Pairs outp with T22in_Content_Telegram_Error on each SubS_IO_SR.IO_SCI_GEN_FS core after
    ''' dropping earlier bindings.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
      Dim Slave As OSimDeviceCore = Nothing

      UnBind()
      For Each Slave In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_FS")
        BindPort(Slave, "outp", "T22in_Content_Telegram_Error", ErrList)
      Next
    End Sub

    ''' <summary>
    ''' D must be an SCI_T22X at run time or building the port fails.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      MyBase.New(D, N)


      SetStudioId("c097c7b6-a38c-49da-a478-08c5b1f22cff")
      Dim Out_port_outp As Object = New OutputPort_outp("outp", Me, D)
      Out_port_outp.SetStudioId("cb95a767-f6bb-4914-8b63-197400390ee5")
    End Sub

    Public Class OutputPort_outp
      Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

      Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_T22X)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class


  End Class

  ''' <summary>
  ''' Button control paired with an SCI_T22X_PulseButton_In_SubS_IO_SR core.
  ''' </summary>
  <System.ComponentModel.ToolboxItem(True)>
  Public Class SCI_T22X
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    Private LastScanTime As TimeSpan

    Protected WithEvents SimCore As OSimDeviceCore


    Private _SySimTooltip As String = "SCI_T22X:PulseButton"
    <System.ComponentModel.Description("Control Tooltip")> <System.ComponentModel.Category("SySim")> Public Property SySimTooltip As String
      Get
        Return _SySimTooltip
      End Get
      Set(value As String)
        _SySimTooltip = value
      End Set
    End Property

    ''' <summary>
    ''' Same lazy creation and base-type propagation as the other controls, ending with the outp
    ''' lookup.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      If SimCore Is Nothing Then
        SimCore = New Simulator_IO.SubS_IO_SRPackage.SCI_T22X_PulseButton_In_SubS_IO_SR("SubS_IO_SR.SCI_T22X", Me)
        Dim DrvT As Type = Me.GetType
        Dim BaseT As Type = DrvT.BaseType
        While BaseT IsNot Nothing
          Dim FInfo As System.Reflection.PropertyInfo = BaseT.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
          If FInfo IsNot Nothing Then FInfo.SetValue(Me, SimCore, Nothing)
          BaseT = BaseT.BaseType
        End While


        outp = SimCore.GetOutPorts("outp")

      End If
      Return SimCore
    End Function
  End Class


  ''' <summary>
  ''' Core for SCI_T5X whose output reaches two kinds of core.
  ''' </summary>
  Public Class SCI_T5X_PulseButton_In_SubS_IO_SR
    Inherits OSimDeviceCore


    ''' <summary>
    ''' Binds outp to T5in_SCP_Connection_Established on every IO_SCI_GEN_FS core and then on every
    ''' IO_SCI_GEN_SP core; with one of each, the single output ends up with two bindings.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
      Dim Slave As OSimDeviceCore = Nothing

      UnBind()
      For Each Slave In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_FS")
        BindPort(Slave, "outp", "T5in_SCP_Connection_Established", ErrList)
      Next
      For Each Slave In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_SP")
        BindPort(Slave, "outp", "T5in_SCP_Connection_Established", ErrList)
      Next
    End Sub

    ''' <summary>
    ''' D must be an SCI_T5X at run time, matching the port owner type.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      MyBase.New(D, N)


      SetStudioId("de680ae4-f3b9-4cda-bebd-a8df1cf4e6ba")
      Dim Out_port_outp As Object = New OutputPort_outp("outp", Me, D)
      Out_port_outp.SetStudioId("d4c43b49-b1c9-44dd-844b-53efc7d10f8e")
    End Sub

    Public Class OutputPort_outp
      Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

      Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCI_T5X)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class


  End Class

  ''' <summary>
  ''' Button control driving the T5X core's output.
  ''' </summary>
  <System.ComponentModel.ToolboxItem(True)>
  Public Class SCI_T5X
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    Private LastScanTime As TimeSpan

    Protected WithEvents SimCore As OSimDeviceCore


    Private _SySimTooltip As String = "SCI_T5X:PulseButton"
    <System.ComponentModel.Description("Control Tooltip")> <System.ComponentModel.Category("SySim")> Public Property SySimTooltip As String
      Get
        Return _SySimTooltip
      End Get
      Set(value As String)
        _SySimTooltip = value
      End Set
    End Property

    ''' <summary>
    ''' Creates the core once, shares it up the type chain and reads outp.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      If SimCore Is Nothing Then
        SimCore = New Simulator_IO.SubS_IO_SRPackage.SCI_T5X_PulseButton_In_SubS_IO_SR("SubS_IO_SR.SCI_T5X", Me)
        Dim DrvT As Type = Me.GetType
        Dim BaseT As Type = DrvT.BaseType
        While BaseT IsNot Nothing
          Dim FInfo As System.Reflection.PropertyInfo = BaseT.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
          If FInfo IsNot Nothing Then FInfo.SetValue(Me, SimCore, Nothing)
          BaseT = BaseT.BaseType
        End While


        outp = SimCore.GetOutPorts("outp")

      End If
      Return SimCore
    End Function
  End Class


  ''' <summary>
  ''' Core for SCP_Disconnected with one output port "outp".
  ''' </summary>
  Public Class SCP_Disconnected_PulseButton_In_SubS_IO_SR
    Inherits OSimDeviceCore


    ''' <summary>
    ''' Like the T5X core, but targets T10in_SCP_Connection_Terminated on every IO_SCI_GEN_FS and
    ''' every IO_SCI_GEN_SP core.
    ''' </summary>
    Public Overrides Sub Bind(ErrList As OErrorList)
      Dim Slave As OSimDeviceCore = Nothing

      UnBind()
      For Each Slave In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_FS")
        BindPort(Slave, "outp", "T10in_SCP_Connection_Terminated", ErrList)
      Next
      For Each Slave In GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_SP")
        BindPort(Slave, "outp", "T10in_SCP_Connection_Terminated", ErrList)
      Next
    End Sub

    ''' <summary>
    ''' D must be an SCP_Disconnected at run time, matching the port owner type.
    ''' </summary>
    Public Sub New(ByVal N As String, ByVal D As EULYNX_Profile.Controls.PulseButton.PulseButton)
      MyBase.New(D, N)


      SetStudioId("fc85d70a-22fa-4612-a5a9-c0208078ec7f")
      Dim Out_port_outp As Object = New OutputPort_outp("outp", Me, D)
      Out_port_outp.SetStudioId("7fdc0328-b66a-4add-a26c-c3aacef3b2b9")
    End Sub

    Public Class OutputPort_outp
      Inherits OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)

      Public Sub New(ByVal N As String, ByVal Core As OSimDeviceCore, ByVal PortOwner As SCP_Disconnected)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class


  End Class

  ''' <summary>
  ''' Button control backed by the SCP_Disconnected_PulseButton_In_SubS_IO_SR core.
  ''' </summary>
  <System.ComponentModel.ToolboxItem(True)>
  Public Class SCP_Disconnected
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements OISimDevice

    Private LastScanTime As TimeSpan

    Protected WithEvents SimCore As OSimDeviceCore


    Private _SySimTooltip As String = "SCP_Disconnected:PulseButton"
    <System.ComponentModel.Description("Control Tooltip")> <System.ComponentModel.Category("SySim")> Public Property SySimTooltip As String
      Get
        Return _SySimTooltip
      End Get
      Set(value As String)
        _SySimTooltip = value
      End Set
    End Property

    ''' <summary>
    ''' Lazily builds the core named "SubS_IO_SR.SCP_Disconnected" and shares it with the base
    ''' types.
    ''' </summary>
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      If SimCore Is Nothing Then
        SimCore = New Simulator_IO.SubS_IO_SRPackage.SCP_Disconnected_PulseButton_In_SubS_IO_SR("SubS_IO_SR.SCP_Disconnected", Me)
        Dim DrvT As Type = Me.GetType
        Dim BaseT As Type = DrvT.BaseType
        While BaseT IsNot Nothing
          Dim FInfo As System.Reflection.PropertyInfo = BaseT.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
          If FInfo IsNot Nothing Then FInfo.SetValue(Me, SimCore, Nothing)
          BaseT = BaseT.BaseType
        End While


        ' Fetches the output port by name; this must follow core creation.
        outp = SimCore.GetOutPorts("outp")

      End If
      Return SimCore
    End Function
  End Class


End Namespace
