' Wraps an F_SCI_TDS_Receive state machine as a SySim toolbox device, following the same pattern
' as F1gen with fewer ports. GetSimCore creates the core on the first call, gives it to any
' base-type SimCore property, and binds one input port with its allowed signals and one output
' port. The core's events then initialize, step and terminate the state machine.
Imports SMSupport

Imports System.ComponentModel
Imports System.Windows.Forms

Imports SySimFWK

Imports VBSimLibs

Imports EULYNX_Profile
Imports EULYNX_Profile.Data_Types
Imports Simulation_Package

Namespace Simulator_TDS.SubS_TDSPackage
<ToolboxItem(True)>
Public Class F2
  Inherits F_SCI_TDS_Receive
  Implements OISimDevice

#Region "SySim Implementation Code"
  '+-----------------------------------------------------+
  '| This region contains the code that was inserted to  |
  '| integrate the FB in the SySim Framework.            |
  '| This code is always generated automatically.        |
  '+-----------------------------------------------------+
  '|    WARNING - DO NOT MODIFY THE UNDERLYING CODE      |
  '+-----------------------------------------------------+
  Protected WithEvents SimCore As OSimDeviceCore
  <Category("SySim"), Description("Control Tooltip")>
  Public Property SySimTooltip As String = "F2:F_SCI_TDS_Receive" Implements OISimDevice.SySimTooltip
  Private LastScanTime As TimeSpan
  Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
    ' Only the first call builds and wires the core. Assigning the WithEvents field is also what
    ' attaches the three handlers below.
    If SimCore Is Nothing Then
      SimCore = New F2_F_SCI_TDS_Receive_In_SubS_TDS("SubS_TDS.F2", Me)
      Dim BType As Type = Me.GetType().BaseType
      While Not BType Is Nothing
        Dim BProp = BType.GetProperty("SimCore", System.Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance)
        If Not BProp Is Nothing Then
          BProp.SetValue(Me, SimCore, Nothing)
        End If
        BType = BType.BaseType
      End While
      P1in = SimCore.GetInPorts("P1in")
      ' Four signal identifiers are registered as allowed input on P1in; p90out gets none.
      P1in.AddAllowedInputSignal("ec572f37-b79f-4068-be24-d3eb80835a9d")
      P1in.AddAllowedInputSignal("15c72a1d-fdab-414e-a1cd-63bc15c7cac3")
      P1in.AddAllowedInputSignal("d24dbc0f-b2ad-4141-9b1e-49e6a90aea78")
      P1in.AddAllowedInputSignal("6acf8bb8-a3cf-48f4-9b6a-f6c98c12480a")
      p90out = SimCore.GetOutPorts("p90out")
    End If
    Return SimCore
  End Function
  ''' <summary>
  ''' Each advance event queues a step at the reported time with a default Duration.
  ''' </summary>
  Public Sub OnAdvanceTo(Tm As TimeSpan) Handles SimCore.OnAdvanceTo
    Call SMQueueStep(Tm, New Duration())
  End Sub
  Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
    Call SMGInitialize(False)
  End Sub
  Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
    Call SMGTerminate()
  End Sub

#End Region


End Class
End Namespace
