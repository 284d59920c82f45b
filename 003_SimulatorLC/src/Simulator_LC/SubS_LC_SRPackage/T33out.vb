' Hooks a PulseIndicator control into the SySimFWK simulation as a device. GetSimCore lazily
' creates one device core, assigns it to every ancestor property named SimCore, and retrieves the
' inp port from it by name. From then on, the core's start, advance and end events drive the
' control's state machine.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Reflection
Imports SMSupport
Imports SySimFWK
Imports PortNumber = System.Int32

Namespace Simulator_LC.SubS_LC_SRPackage
''' <summary>
''' T33out - PulseIndicator
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Partial Public Class T33out
  Inherits EULYNX_Profile.Controls.PulseIndicator.PulseIndicator
  Implements SySimFWK.OISimDevice

  Private LastScanTime As TimeSpan

  Private _SySimTooltip As String = "T33out:PulseIndicator"

#Region "OISimDevice Implementation"
  ''' <summary>
  ''' The Handles methods are attached when this WithEvents field is assigned, so no simulation
  ''' event arrives until GetSimCore has run.
  ''' </summary>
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
    If Me.SimCore Is Nothing Then
      Me.SimCore = New T33out_PulseIndicator_In_SubS_LC_SR("SubS_LC_SR.T33out", Me)
      'Redirect inherited SimCore to this SimCore
      Dim ThisType As Type = Me.GetType()
      Dim ParentType As Type = ThisType.BaseType()
      While (ParentType IsNot Nothing)
        ' The lookup ignores case, accepts public or non-public instance properties and includes
        ' inherited ones, so a single property may be assigned repeatedly.
        Dim pi As PropertyInfo = ParentType.GetProperty("SimCore", BindingFlags.IgnoreCase _
                                                         Or BindingFlags.Instance _
                                                         Or BindingFlags.NonPublic _
                                                         Or BindingFlags.Public)
        If (pi IsNot Nothing) Then
          pi.SetValue(Me, Me.SimCore, Nothing)
        End If
        ParentType = ParentType.BaseType()
      End While
      ' This depends on the core already existing: inp is the name given to the port in the core's
      ' constructor.
      Me.inp = Me.SimCore.GetInPorts("inp")
    End If
    Return Me.SimCore
  End Function

  Public Sub OnAdvanceTo(ByVal Tm As System.TimeSpan) Handles SimCore.OnAdvanceTo
    ' A new Duration is created on every advance, so no value from an earlier step is reused.
    Dim ActivitiesDone As New SMSupport.Duration()
    Me.SMQueueStep(Tm, ActivitiesDone)
  End Sub

  Public Sub OnSimulationStart() Handles SimCore.OnSimulationStart
    Me.SMGInitialize(False)
  End Sub

  Public Sub OnSimulationEnd() Handles SimCore.OnSimulationEnd
    Me.SMGTerminate()
  End Sub

#End Region


End Class
End Namespace
