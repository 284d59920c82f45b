' Makes the T21X pulse indicator a simulation device and passes simulation events on to its SMG
' and SMQueue routines. The first call to GetSimCore creates the core, shares it with any SimCore
' property on base types, and stores the inp port. Because SimCore is declared WithEvents,
' assigning it hooks up the three handlers below, so none of them fires before GetSimCore has run.
' The start, advance and end events then reach SMGInitialize, SMQueueStep and SMGTerminate.
Option Strict On
Imports EULYNX_Profile.Data_Types.EnumsData
Imports EULYNX_Profile.Data_Types.EnumsInterface
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.PulseIndicator.EnumsControl
Imports EULYNX_Profile.Controls.PulseIndicator
Imports SMSupport

Namespace Simulator_IO.SubS_IO_SRPackage

  <System.ComponentModel.ToolboxItem(True)>
  Partial Public Class SMI_T21X
    Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator

    Implements SySimFWK.OISimDevice

    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "SMI_T21X:PulseIndicator"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
      If SimCore Is Nothing Then
        SimCore = New SubS_IO_SRPackage.SMI_T21X_PulseIndicator_In_SubS_IO_SR("SubS_IO_SR.SMI_T21X", Me)
        Dim DcType = Me.GetType
        Dim DT = DcType.BaseType
        Do While DT IsNot Nothing
          ' Each ancestor type with a SimCore property, public or not, gets this same core; other
          ' types are skipped.
          Dim DtPI = DT.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
          If DtPI IsNot Nothing Then
            DtPI.SetValue(Me, SimCore, Nothing)
          End If
          DT = DT.BaseType
        Loop

        inp = CType(SimCore.GetInPorts("inp"), SySimFWK.OInputPort(Of PulsedIn))
      End If
      Return SimCore
    End Function


    '-- this Sub is called by the Oscilloscope (in Advance simulations) -----------------
    Public Sub OnAdvanceTo(ByVal Tm As TimeSpan) Handles SimCore.OnAdvanceTo
      Dim Dur = New Duration
      ' Converting Tm to Time needs a conversion that Time defines, and a newly constructed
      ' default Duration is passed along with it.
      SMQueueStep(CType(Tm, Time), Dur)
    End Sub

    '-- this Sub is called (just once) before a simulation starts -----------------------
    Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart

      SMGInitialize(False)
    End Sub

    '-- this Sub is called (just once) after a simulation ends --------------------------
    Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
      SMGTerminate()
    End Sub

  End Class
End Namespace
