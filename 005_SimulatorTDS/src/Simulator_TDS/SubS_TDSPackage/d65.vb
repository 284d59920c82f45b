' Exposes an output text box as a simulation device with the identifier SubS_TDS.d65. GetSimCore
' builds the core lazily and assigns it through reflection to the base types' SimCore properties,
' so they share one core. It then binds inp to the core's inp in-port.
Namespace Simulator_TDS.SubS_TDSPackage
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class d65
  Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
  Implements SySimFWK.OISimDevice


  Public Sub New()
    MyBase.New
    ' The tooltip shows the control id and the base control type until it is changed through
    ' SySimTooltip.
    _SySimTooltip = "d65:OutputTextBox"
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
    If SimCore Is Nothing Then
      SimCore = New d65_OutputTextBox_In_SubS_TDS("SubS_TDS.d65", Me)
      '--- Connect control properties to simcore ports
      Dim T As Type = Me.GetType.BaseType()
      ' The lookup is not limited to declared members, so a level can also match an inherited
      ' SimCore and write the same core to it again.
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
