' The t66 pulse indicator is built the same way as t64. Its core registers one "inp" input port of
' PulsedIn values and makes no bindings of its own in Bind. GetSimCore creates that core once,
' hands it to any SimCore property on the base types, and caches the port in inp. Because SimCore
' is WithEvents, the assignment also connects OnAdvanceTo, OnSimulationStart and OnSimulationEnd.
' Until GetSimCore runs, those handlers receive nothing.
Imports SySimFWK
Imports EULYNX_Profile.Data_Types
Imports SMSupport

Namespace Simulator_TDS.SubS_TDSPackage


  Public Class t66_PulseIndicator_In_SubS_TDS
    Inherits OSimDeviceCore


    Public Overrides Sub Bind(ByVal ErrList As SySimFWK.OErrorList)
      Me.UnBind()

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.PulseIndicator.PulseIndicator)
      ' MyBase.New expects the device before the name.
      MyBase.New(D, N)

      SetStudioId("a1c7e28e-fdc7-46b0-b80a-860b84c1fb5b")
      ' GetSimCore depends on this port being registered under "inp".
      Call CObj(New InputPort_inp("inp", Me, D)).SetStudioId("74dae875-72f1-4376-90d2-4ea4492ad737")
    End Sub

    Public Class InputPort_inp
      Inherits OInputPort(Of EULYNX_Profile.Data_Types.PulsedIn)

      Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As t66)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

  End Class

  <System.ComponentModel.ToolboxItem(True)> Public Class t66

    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    Private LastScanTime As System.TimeSpan
    <System.ComponentModel.Category("SySim")> <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "t66:PulseIndicator"

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      ' The guard keeps one core per control, however often GetSimCore is called.
      If SimCore Is Nothing Then
        SimCore = New t66_PulseIndicator_In_SubS_TDS("SubS_TDS.t66", Me)

        Dim _type As System.Type = Me.GetType.BaseType

        ' The loop climbs to the root type, so a SimCore property declared at any ancestor level
        ' receives the core.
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


    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo

      ' Hands the advance time Tm to SMQueueStep, along with a new Duration.
      SMQueueStep(Tm, New Duration)

    End Sub

    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart

      ' Runs at each simulation start, always passing False.
      SMGInitialize(False)

    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd

      SMGTerminate()

    End Sub

  End Class
End Namespace
