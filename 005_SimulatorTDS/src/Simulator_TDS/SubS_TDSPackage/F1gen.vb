' Wraps an F_SCI_EfeS_Sec state machine as a SySim toolbox device. GetSimCore builds the device
' core, passes it to base-class SimCore properties and binds the port fields by name. The core's
' start, advance and end events then initialize, step and terminate the state machine. GetSimCore
' must run before the simulation starts, because the handlers below attach only when SimCore is
' assigned.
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
Public Class F1gen
  Inherits F_SCI_EfeS_Sec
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
  Public Property SySimTooltip As String = "F1gen:F_SCI_EfeS_Sec" Implements OISimDevice.SySimTooltip
  Private LastScanTime As TimeSpan
  ''' <summary>
  ''' Creates the core lazily: the first call creates the core and wires the ports, and later calls
  ''' return the same instance, so ports and signal lists are registered once.
  ''' </summary>
  Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
    If SimCore Is Nothing Then
      SimCore = New F1gen_F_SCI_EfeS_Sec_In_SubS_TDS("SubS_TDS.F1gen", Me)
      Dim BType As Type = Me.GetType().BaseType
      While Not BType Is Nothing
        ' Each base type is searched for a SimCore property, public or not, with the name matched
        ' case-insensitively. A match receives this same core, so base-class code and this class
        ' work on one core.
        Dim BProp = BType.GetProperty("SimCore", System.Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance)
        If Not BProp Is Nothing Then
          BProp.SetValue(Me, SimCore, Nothing)
        End If
        BType = BType.BaseType
      End While
      ' Ports are looked up by exact string name, so each name must match one the core declares.
      ' In, Out and InOut ports come from separate lookups.
      D3in_Con_PDI_Version = SimCore.GetInPorts("D3in_Con_PDI_Version")
      D4in_Con_Checksum_Data = SimCore.GetInPorts("D4in_Con_Checksum_Data")
      d50out_PDI_Connection_State = SimCore.GetOutPorts("d50out_PDI_Connection_State")
      d60out_PDI_Close_Reason = SimCore.GetOutPorts("d60out_PDI_Close_Reason")
      P1inout = SimCore.GetInOutPorts("P1inout")
      ' Each identifier is added to the port's allowed input signals. P1inout gets four, p2inout
      ' two and p3inout one.
      P1inout.AddAllowedInputSignal("ffab9839-b01c-4c4b-8d8a-c59ad8f2ca05")
      P1inout.AddAllowedInputSignal("8a06f369-7e07-4a25-a713-b731c808b2c4")
      P1inout.AddAllowedInputSignal("8d96e6cf-5511-4450-aeb0-86dbede3f6e2")
      P1inout.AddAllowedInputSignal("3e43cdab-a35d-4ef9-b090-a453a6873278")
      p2inout = SimCore.GetInOutPorts("p2inout")
      p2inout.AddAllowedInputSignal("6bd30c55-f317-47f1-8b1e-1b6becf9e5a8")
      p2inout.AddAllowedInputSignal("0b73073d-dcf9-458f-9a7f-c51766c5590c")
      p3inout = SimCore.GetInOutPorts("p3inout")
      p3inout.AddAllowedInputSignal("b457fc19-ab60-4795-b1d9-72d745b4e721")
      T10in_SCP_Connection_Terminated = SimCore.GetInPorts("T10in_SCP_Connection_Terminated")
      T12out_Terminate_SCP_Connection = SimCore.GetOutPorts("T12out_Terminate_SCP_Connection")
      T20in_Protocol_Error = SimCore.GetInPorts("T20in_Protocol_Error")
      T21in_Formal_Telegram_Error = SimCore.GetInPorts("T21in_Formal_Telegram_Error")
      T22in_Content_Telegram_Error = SimCore.GetInPorts("T22in_Content_Telegram_Error")
      T5in_SCP_Connection_Established = SimCore.GetInPorts("T5in_SCP_Connection_Established")
    End If
    Return SimCore
  End Function
  ''' <summary>
  ''' Each time advance raised by the core queues one state-machine step at that time, passing a
  ''' default Duration.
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
