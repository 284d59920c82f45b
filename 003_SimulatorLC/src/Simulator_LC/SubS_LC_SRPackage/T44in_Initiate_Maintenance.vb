' Connects a PulseButton control to the SySimFWK simulation as a device with one output port.
' GetSimCore creates the device core once, passes it to each ancestor property named SimCore, and
' takes the outp port from it by name.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Reflection
Imports SMSupport
Imports SySimFWK
Imports PortNumber = System.Int32

Namespace Simulator_LC.SubS_LC_SRPackage
''' <summary>
''' T44in_Initiate_Maintenance - PulseButton
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Partial Public Class T44in_Initiate_Maintenance
  Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
  Implements SySimFWK.OISimDevice

  Private LastScanTime As TimeSpan

  Private _SySimTooltip As String = "T44in_Initiate_Maintenance:PulseButton"

#Region "OISimDevice Implementation"
  Protected WithEvents SimCore As OSimDeviceCore

  <Category("SySim"), Description("Control Tooltip")> _
  Public Property SySimTooltip As String
    Get
      Return Me._SySimTooltip
    End Get
    Set(ByVal value As String)
      Me._SySimTooltip = value
    End Set
  End Property

  Public Overridable Function GetSimCore() As OSimDeviceCore _
                                          Implements OISimDevice.GetSimCore
    ' Only the first call builds and wires the core; every later call returns that same instance.
    If Me.SimCore Is Nothing Then
      Me.SimCore = New T44in_Initiate_Maintenance_PulseButton_In_SubS_LC_SR("SubS_LC_SR.T44in_Initiate_Maintenance", Me)
      'Redirect inherited SimCore to this SimCore
      Dim ThisType As Type = Me.GetType()
      Dim ParentType As Type = ThisType.BaseType()
      While (ParentType IsNot Nothing)
        ' The match ignores case and accepts public or non-public instance properties, including
        ' inherited ones that turn up again on lower base types.
        Dim pi As PropertyInfo = ParentType.GetProperty("SimCore", BindingFlags.IgnoreCase _
                                                         Or BindingFlags.Instance _
                                                         Or BindingFlags.NonPublic _
                                                         Or BindingFlags.Public)
        If (pi IsNot Nothing) Then
          pi.SetValue(Me, Me.SimCore, Nothing)
        End If
        ParentType = ParentType.BaseType()
      End While
      ' This runs after the core exists; outp is the name of the output port created in the core's
      ' constructor.
      Me.outp = Me.SimCore.GetOutPorts("outp")
    End If
    Return Me.SimCore
  End Function

#End Region


End Class
End Namespace
