' Connects a pulse indicator to the simulation: its core owns one input port, inp, and creates no
' links of its own in Bind. GetSimCore builds the core on the first call, shares it with ancestor
' SimCore properties and stores the input port in inp. Once SimCore is assigned, the handlers
' below forward the core's start, time-advance and end events to the indicator's state-machine
' methods, so none of them runs before GetSimCore has been called.
Imports SyBase
Imports SMSupport
Imports SySimFWK
Imports EULYNX_Profile.Controls.PulseIndicator
Imports EULYNX_Profile.Data_Types

Namespace Simulator_TDS.SubS_TDSPackage

  Public Class Gen_T46_PulseIndicator_In_SubS_TDS
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
      Dim MyInPort As OSimDeviceCore = Nothing
      ' Only unbinding is done here; any link into inp has to be made from another core.
      Me.UnBind()

    End Sub

    Public Sub New(N As String, ByVal D As PulseIndicator)
      MyBase.New(D, N)

      Me.SetStudioId("81d01ff3-7d76-4b73-b01e-37b34cde9a2f")

      Dim MyPort As Object = New Gen_T46_PulseIndicator_In_SubS_TDS.InputPort_inp("inp", Me, D)
      MyPort.SetStudioId("f2653fb8-ea8b-4c43-a9c1-3791c192b1a0")

    End Sub

    Public Class InputPort_inp
      Inherits OInputPort(Of PulsedIn)

      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Gen_T46)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

  End Class

  <System.ComponentModel.ToolboxItem(True)>
  Public Class Gen_T46
    Inherits PulseIndicator
    Implements OISimDevice


    Public Sub New()

    End Sub

    Private LastScanTime As TimeSpan

    Protected WithEvents SimCore As OSimDeviceCore

    Private _SySimTooltip As String = "Gen_T46:PulseIndicator"
    <System.ComponentModel.Category("SySim")> _
    <System.ComponentModel.Description("Control Tooltip")> _
    Public Property SySimTooltip As String
      Get
        Return _SySimTooltip
      End Get
      Set(ByVal value As String)
        _SySimTooltip = value
      End Set
    End Property

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      If Me.SimCore Is Nothing Then
        Me.SimCore = New Gen_T46_PulseIndicator_In_SubS_TDS("SubS_TDS.Gen_T46", Me)

        'First we search the Property in the Base Class
        Dim MyType As Type = Me.GetType
        Dim MyBaseType As Type = MyType.BaseType
        Do While MyBaseType IsNot Nothing
          Dim MyPropertyInfo As Reflection.PropertyInfo = MyBaseType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
          If MyPropertyInfo IsNot Nothing Then MyPropertyInfo.SetValue(Me, Me.SimCore, Nothing)
          MyBaseType = MyBaseType.BaseType
        Loop


        Me.inp = CType(Me.SimCore.GetInPorts("inp"), OInputPort(Of PulsedIn))
      End If
      Return Me.SimCore
    End Function

    ''' <summary>
    ''' Each time advance queues a state-machine step at Tm with a new, default Duration object.
    ''' </summary>
    Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
      Dim MySMDuration As New SMSupport.Duration
      Me.SMQueueStep(Tm, MySMDuration)
    End Sub

    ''' <summary>
    ''' SMGInitialize at simulation start is paired with SMGTerminate at simulation end, both driven
    ''' by events of the same core.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
      Me.SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
      Me.SMGTerminate()
    End Sub

  End Class

End Namespace
