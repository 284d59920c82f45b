' Presents an integer input box as a simulation device whose core is made on demand. GetSimCore
' creates the core once under the id SubS_TDS.D58, pushes it into every base class that exposes a
' SimCore property, and then keeps the core's outp out-port in outp.
Namespace Simulator_TDS.SubS_TDSPackage
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class D58
  Inherits EULYNX_Profile.Controls.InputIntegerBox.InputIntegerBox
  Implements SySimFWK.OISimDevice


  Public Sub New()
    MyBase.New
    ' The default tooltip joins the class name and its base control type, and it can be changed
    ' later through SySimTooltip.
    _SySimTooltip = "D58:InputIntegerBox"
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
    ' Later calls skip this block, so the core, the wiring and the port are set up only once.
    If SimCore Is Nothing Then
      SimCore = New D58_InputIntegerBox_In_SubS_TDS("SubS_TDS.D58", Me)
      '--- Connect control properties to simcore ports
      Dim T As Type = Me.GetType.BaseType()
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

      outp = SimCore.GetOutPorts("outp")
    End If
    Return SimCore
  End Function

End Class
End Namespace
