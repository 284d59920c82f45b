' Adapts an output text box into the simulation device SubS_TDS.d68. The first GetSimCore call
' constructs the core with this control, sets it into each SimCore property met while walking up
' the base types, and reads the core's inp in-port into inp, and later calls reuse that core.
Namespace Simulator_TDS.SubS_TDSPackage
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class d68
  Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
  Implements SySimFWK.OISimDevice


  Public Sub New()
    MyBase.New
    _SySimTooltip = "d68:OutputTextBox"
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
      SimCore = New d68_OutputTextBox_In_SubS_TDS("SubS_TDS.d68", Me)
      '--- Connect control properties to simcore ports
      Dim T As Type = Me.GetType.BaseType()
      ' Each pass asks the current type for SimCore and then moves one level up, and Object ends
      ' the walk.
      While T IsNot Nothing
        Dim PI = T.GetProperty("SimCore",
                          Reflection.BindingFlags.IgnoreCase Or
                          Reflection.BindingFlags.NonPublic Or
                          Reflection.BindingFlags.Instance Or
                          Reflection.BindingFlags.Public)
        If PI IsNot Nothing Then
          ' The value is the core created above, so the base classes and this class refer to one
          ' object.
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
