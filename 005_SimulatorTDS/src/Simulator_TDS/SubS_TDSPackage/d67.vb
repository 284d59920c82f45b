' Binds an output text box to the simulation as the device SubS_TDS.d67. GetSimCore makes the core
' on the first request, pushes it into the base-class SimCore properties it finds by reflection,
' and caches the core's inp in-port.
Namespace Simulator_TDS.SubS_TDSPackage
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class d67
  Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
  Implements SySimFWK.OISimDevice


  Public Sub New()
    MyBase.New
    _SySimTooltip = "d67:OutputTextBox"
  End Sub


  <System.ComponentModel.Category("SySim"),
  System.ComponentModel.Description("Control Tooltip")>
  Public Property SySimTooltip() As String
    Get
      Return _SySimTooltip
    End Get
    Set(ByVal value As String)
      _SySimTooltip = value
    End Set
  End Property

  Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
    ' This guard keeps one core per control instance, and the control itself is passed to the core
    ' as its second argument.
    If SimCore Is Nothing Then
      SimCore = New d67_OutputTextBox_In_SubS_TDS("SubS_TDS.d67", Me)
      '--- Connect control properties to simcore ports
      Dim T As Type = Me.GetType.BaseType()
      ' The search starts from BaseType rather than from this type, so only ancestors are searched
      ' for SimCore.
      While T IsNot Nothing
        Dim PI = T.GetProperty("SimCore",
                          Reflection.BindingFlags.IgnoreCase Or
                          Reflection.BindingFlags.NonPublic Or
                          Reflection.BindingFlags.Instance Or
                          Reflection.BindingFlags.Public)
        If PI IsNot Nothing Then
          PI.SetValue(Me, SimCore, Nothing)
        End If
        T = T.BaseType
      End While

      inp = SimCore.GetInPorts("inp")
    End If
    Return SimCore
  End Function

End Class
End Namespace
