' Wraps a pulse indicator as a simulation device with one PulsedIn input port, inp. The core makes
' no outgoing links: its Bind only clears links. GetSimCore creates the core, shares it with base
' classes and fetches inp by name. After that, the core's advance, start and end events drive the
' SMSupport state machine routines of this control.
Imports System.ComponentModel
Imports SySimFWK
Imports SMSupport
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls

Namespace GenericAdjacentSystemPackage
  Public Class SCI_Sec_T27X_PulseIndicator_In_GenericAdjacentSystem
    Inherits OSimDeviceCore

    Public Class InputPort_inp
      Inherits OInputPort(Of PulsedIn)
      Sub New(N As String, Core As OSimDeviceCore, PortOwner As SCI_Sec_T27X)
        MyBase.New(N, Core, PortOwner)
      End Sub
    End Class

    Sub New(ByVal N As String, ByVal D As PulseIndicator.PulseIndicator)
      MyBase.New(D, N)
      SetStudioId("0203ed9f-ec3f-4461-a77e-7257172287ad")
      Dim P As Object = New InputPort_inp("inp", Me, D)
      P.SetStudioId("1e16a846-c913-4740-94ef-af65a1cf9db2")
    End Sub

    ''' <summary>
    ''' Only clears links. The input port is never bound from this side.
    ''' </summary>
    Public Overrides Sub Bind(ByVal ErrList As OErrorList)
      Me.UnBind()
    End Sub

  End Class

  <ToolboxItem(True)>
  Public Class SCI_Sec_T27X
    Inherits PulseIndicator.PulseIndicator
    Implements OISimDevice

#Region "Device Simulation"
    ' Device Simulation 
    Protected WithEvents SimCore As OSimDeviceCore

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
      If SimCore Is Nothing Then
        SimCore = New SCI_Sec_T27X_PulseIndicator_In_GenericAdjacentSystem("GenericAdjacentSystem.SCI_Sec_T27X", Me)
        Dim ThisType As Type = Me.GetType
        Dim CurrentType As Type = ThisType.BaseType
        Do Until (CurrentType Is Nothing)
          Dim CPropInfo = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
          If Not (CPropInfo Is Nothing) Then
            CPropInfo.SetValue(Me, SimCore, Nothing)
          End If
          CurrentType = CurrentType.BaseType
        Loop
        ' The indicator reads from the port the core constructor registered under the name inp.
        Me.inp = SimCore.GetInPorts("inp")
      End If
      Return SimCore
    End Function

    Private LastScanTime As TimeSpan

#End Region

    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "SCI_Sec_T27X:PulseIndicator"

    ''' <summary>
    ''' SimCore is declared WithEvents, so these handlers attach only when GetSimCore assigns the
    ''' core. Before that first call, no simulation events reach the control.
    ''' </summary>
    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
      ' On each time advance, the target time is passed to SMQueueStep together with a
      ' default-constructed Duration.
      SMQueueStep(Tm, New Duration())
    End Sub

    ''' <summary>
    ''' SMGInitialize(False) runs at simulation start and SMGTerminate at the end, so each run is
    ''' bracketed by these calls.
    ''' </summary>
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
      SMGInitialize(False)
    End Sub

    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
      SMGTerminate()
    End Sub

  End Class
End Namespace
