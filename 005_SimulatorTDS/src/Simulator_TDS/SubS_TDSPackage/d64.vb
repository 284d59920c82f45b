' Makes an output text box a simulation device. On first use, GetSimCore creates the core under
' SubS_TDS.d64 and writes it into every SimCore property reachable up the inheritance chain. It
' then stores the core's inp in-port in inp, which is the in-port where the input controls take an
' out-port.
Namespace Simulator_TDS.SubS_TDSPackage
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class d64
  Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
  Implements SySimFWK.OISimDevice


  Public Sub New()
    MyBase.New
    _SySimTooltip = "d64:OutputTextBox"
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
    ' The null check means every call returns the same core instance.
    If SimCore Is Nothing Then
      SimCore = New d64_OutputTextBox_In_SubS_TDS("SubS_TDS.d64", Me)
      '--- Connect control properties to simcore ports
      Dim T As Type = Me.GetType.BaseType()
      While T IsNot Nothing
        Dim PI = T.GetProperty("SimCore",
                          Reflection.BindingFlags.IgnoreCase Or
                          Reflection.BindingFlags.NonPublic Or
                          Reflection.BindingFlags.Instance Or
                          Reflection.BindingFlags.Public)
        If PI IsNot Nothing Then
          ' No index arguments are passed, so SimCore is treated as a plain property, and each
          ' level receives the same core object.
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
