' Connects a boolean indicator to the simulator as a device. Its first GetSimCore call creates the
' core for SubS_TDS.d66, passes it to each base class property named SimCore, and stores the
' core's in-port named inp in inp.
Namespace Simulator_TDS.SubS_TDSPackage
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class d66
  Inherits EULYNX_Profile.Controls.BoolIndicator.BoolIndicator
  Implements SySimFWK.OISimDevice


  Public Sub New()
    MyBase.New
    _SySimTooltip = "d66:BoolIndicator"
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
    ' Only the first call builds and wires the core, and later calls return the stored core
    ' unchanged.
    If SimCore Is Nothing Then
      SimCore = New d66_BoolIndicator_In_SubS_TDS("SubS_TDS.d66", Me)
      '--- Connect control properties to simcore ports
      Dim T As Type = Me.GetType.BaseType()
      While T IsNot Nothing
        ' IgnoreCase and both visibility flags let a property named simcore or SIMCORE match as
        ' well, whether it is public or not.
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
