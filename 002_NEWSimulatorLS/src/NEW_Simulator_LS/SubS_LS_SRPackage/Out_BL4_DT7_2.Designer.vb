Imports System.ComponentModel
Imports SMSupport
Imports SySimFWK
Imports EULYNX_Profile
Imports EULYNX_Profile.Data_Types
Imports AtegoSySimControls
Namespace NEW_Simulator_LS.SubS_LS_SRPackage
<ToolboxItem(True)>
Partial Public Class Out_BL4_DT7_2
  Inherits PredefinedControls.LedBulb
  Implements OISimDevice
#Region " Members "
  Private _SySimTooltip As String = "Out_BL4_DT7_2:LedBulb"
  Private LastScanTime As TimeSpan
#End Region
#Region "Properties"
  <CategoryAttribute("SySim"), DescriptionAttribute("Control Tooltip")>
  Public Property SySimTooltip As String
    Get
      Return _SySimTooltip
    End Get
    Set(ByVal value As String)
      _SySimTooltip = value
    End Set
  End Property

#End Region
#Region "Methods"
  Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
    If SimCore Is Nothing Then
      SimCore = New Out_BL4_DT7_2_LedBulb_In_SubS_LS_SR("SubS_LS_SR.Out_BL4_DT7_2", Me)
      Dim cls_typ As Type = Me.GetType
      Dim typ As Type = cls_typ.BaseType
      While (Not typ Is Nothing)
        Dim propinfo As Reflection.PropertyInfo = typ.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.IgnoreCase)
        If Not propinfo Is Nothing Then
          propinfo.SetValue(Me, SimCore, Nothing)
        End If
        typ = typ.BaseType
      End While
      'Project Specific Data
      Inp = SimCore.GetInPorts("Inp")
    End If
    Return SimCore
  End Function

#End Region
End Class
End Namespace
