' The pulse-indicator control t64 owns a simulation core with one "inp" input port of PulsedIn
' values, and it forwards that core's lifecycle events to SMQueueStep, SMGInitialize and
' SMGTerminate. GetSimCore creates the core once. Because SimCore is declared WithEvents,
' assigning it attaches the three Handles methods, so none of them can run before GetSimCore has
' been called. The core's Bind calls UnBind and binds no ports of its own.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage


  Public Class t64_PulseIndicator_In_SubS_TDS
    Inherits OSimDeviceCore


    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
      Me.UnBind()

  
    End Sub
  
    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
      MyBase.New(D, N)

      SetStudioId("d42bee86-8a06-4cc3-89b9-e3bfb966c239")
      ' The "inp" name registered here is the one GetSimCore passes to GetInPorts.
      Call CObj(New InputPort_inp("inp", Me, D)).SetStudioId("cd0afdec-1e48-4b94-8fb3-16a4138dac49")

    End Sub


    Public Class InputPort_inp
      Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As t64)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

  End Class

  <System.ComponentModel.ToolboxItem(True)> Public Class t64

    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As System.TimeSpan
    <System.ComponentModel.Category("SySim")> <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "t64:PulseIndicator"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      ' Only the first call creates the core; every later call returns the stored one.
      If SimCore Is Nothing Then
        SimCore = New t64_PulseIndicator_In_SubS_TDS("SubS_TDS.t64", Me)

        Dim _type As System.Type = Me.GetType.BaseType

        ' Each base type that has a SimCore property, matched case-insensitively and public or
        ' not, gets the same core.
        While _type IsNot Nothing
          Dim _prop As System.Reflection.PropertyInfo = _type.GetProperty("SimCore", System.Reflection.BindingFlags.IgnoreCase Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic)
          If _prop IsNot Nothing Then _prop.SetValue(Me, SimCore, Nothing)
          _type = _type.BaseType
        End While


        'Shared SyVar Binding
        inp = DirectCast(SimCore.GetInPorts("inp"), OInputPort(Of PulsedIn))


      End If
      Return SimCore
    End Function


    ''' <summary>
    ''' On each OnAdvanceTo event, Tm is passed to SMQueueStep together with a freshly constructed
    ''' Duration.
    ''' </summary>
    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo

      SMQueueStep(Tm, New Duration)

    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart

      ' SMGInitialize is given False at every simulation start.
      SMGInitialize(False)

    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd

      ' Runs when the core raises OnSimulationEnd.
      SMGTerminate()

    End Sub

  End Class

End Namespace
