' Makes a combo box input usable as a simulation device, with d71:InputComboBox as its default
' tooltip. GetSimCore creates the core once under SubS_TDS.d71, shares that object with the base
' classes through their SimCore properties, and stores the core's outp out-port.
Namespace Simulator_TDS.SubS_TDSPackage
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class d71
  Inherits EULYNX_Profile.Controls.InputComboBox.InputComboBox
  Implements SySimFWK.OISimDevice


  Public Sub New()
    MyBase.New
    _SySimTooltip = "d71:InputComboBox"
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
      SimCore = New d71_InputComboBox_In_SubS_TDS("SubS_TDS.d71", Me)
      '--- Connect control properties to simcore ports
      Dim T As Type = Me.GetType.BaseType()
      ' The walk climbs from the base type until BaseType returns Nothing after Object, so every
      ' ancestor is checked.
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

      ' The port is fetched only after the core exists, so outp holds its earlier value until the
      ' first GetSimCore call.
      outp = SimCore.GetOutPorts("outp")
    End If
    Return SimCore
  End Function

End Class
End Namespace
