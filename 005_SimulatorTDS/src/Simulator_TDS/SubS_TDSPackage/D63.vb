' Turns a boolean slider into a simulation device. The first GetSimCore call builds the core from
' the id SubS_TDS.D63 and this control, assigns it to each SimCore property found while climbing
' the base types, and reads the outp out-port into outp.
Namespace Simulator_TDS.SubS_TDSPackage
<System.ComponentModel.ToolboxItem(True)>
Partial Public Class D63
  Inherits EULYNX_Profile.Controls.BoolSlider.BoolSlider
  Implements SySimFWK.OISimDevice


  Public Sub New()
    MyBase.New
    _SySimTooltip = "D63:BoolSlider"
  End Sub


  ''' <summary>
  ''' Category SySim groups this property under that heading in the designer's property grid, and
  ''' its starting value is set in the constructor.
  ''' </summary>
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
      SimCore = New D63_BoolSlider_In_SubS_TDS("SubS_TDS.D63", Me)
      '--- Connect control properties to simcore ports
      Dim T As Type = Me.GetType.BaseType()
      While T IsNot Nothing
        ' The search covers public and non-public instance members without regard to case, and
        ' levels with no such property are skipped.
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
