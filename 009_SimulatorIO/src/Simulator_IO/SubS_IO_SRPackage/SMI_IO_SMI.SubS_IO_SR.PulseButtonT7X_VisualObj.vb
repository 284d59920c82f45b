' Makes the T7X pulse button a simulation device. The first call to GetSimCore creates its core,
' hands that same core to any SimCore property found on base types, and stores the core's outp
' port in the control. Later calls return the stored core unchanged.
Option Strict On
Imports EULYNX_Profile.Data_Types.EnumsData
Imports EULYNX_Profile.Data_Types.EnumsInterface
Imports EULYNX_Profile.Data_Types
Imports EULYNX_Profile.Controls.PulseButton.EnumsControl
Imports EULYNX_Profile.Controls.PulseButton


Namespace Simulator_IO.SubS_IO_SRPackage

  <System.ComponentModel.ToolboxItem(True)>
  Partial Public Class SMI_T7X
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton

    Implements SySimFWK.OISimDevice

    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore

    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "SMI_T7X:PulseButton"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
      If SimCore Is Nothing Then
        SimCore = New SubS_IO_SRPackage.SMI_T7X_PulseButton_In_SubS_IO_SR("SubS_IO_SR.SMI_T7X", Me)
        Dim DcType = Me.GetType
        Dim DT = DcType.BaseType
        Do While DT IsNot Nothing
          ' This walks up from the direct base type, and each ancestor with a SimCore property,
          ' public or not, is set to this core so base-class code sees the same instance; types
          ' without one are skipped.
          Dim DtPI = DT.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
          If DtPI IsNot Nothing Then
            DtPI.SetValue(Me, SimCore, Nothing)
          End If
          DT = DT.BaseType
        Loop

        ' outp holds the port only after this first call has run.
        outp = CType(SimCore.GetOutPorts("outp"), SySimFWK.OOutputPort(Of PulsedOut))
      End If
      Return SimCore
    End Function

  End Class
End Namespace
