Namespace Simulator_TDS.SubS_TDSPackage
<System.ComponentModel.ToolboxItem(True)> _
Partial Public Class Gen_D60
    Inherits EULYNX_Profile.Controls.OutputTextBox.OutputTextBox
    Implements SySimFWK.OISimDevice
    Private LastScanTime As System.TimeSpan
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Private _SySimTooltip As String = "Gen_D60:OutputTextBox"
    <System.ComponentModel.Category("SySim")>
    <System.ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String
        Get
            Return _SySimTooltip

        End Get
        Set(value As String)
            _SySimTooltip = value
        End Set
    End Property
    Public Overridable Function GetSimCore() As SySimFWK.OSimDeviceCore Implements SySimFWK.OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Gen_D60_OutputTextBox_In_SubS_TDS("SubS_TDS.Gen_D60", Me)
            Dim [cType] As Type = Me.GetType.BaseType
            Dim prop As System.Reflection.PropertyInfo
            While [cType] IsNot Nothing
                prop = [cType].GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)
                If prop IsNot Nothing Then _
                prop.SetValue(Me, SimCore, Nothing)
                [cType] = [cType].BaseType
            End While
            Me.inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore
    End Function
End Class
Public Class Gen_D60_OutputTextBox_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore
    Sub New(ByVal N As String, D As EULYNX_Profile.Controls.OutputTextBox.OutputTextBox)
        MyBase.New(D, N)
        Me.SetStudioId("c6515771-30f3-4e24-92fc-da54ac6e2d1f")
        Dim PInp_inp As Object = New InputPort_inp("inp", Me, D) : PInp_inp.SetStudioId("174660b3-cc1d-4413-9bbc-8b57309fa74c")
    End Sub
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        MyBase.UnBind()
    End Sub
    Public Class InputPort_inp
        Inherits SySimFWK.OInputPort(Of String)
        Public Sub New(ByVal N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Gen_D60)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
