Namespace Simulator_TDS.SubS_TDSPackage
<System.ComponentModel.ToolboxItem(True)> _
Partial Public Class Gen_Finish_Data
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice
    Private LastScanTime As System.TimeSpan
    Protected WithEvents SimCore As SySimFWK.OSimDeviceCore
    Private _SySimTooltip As String = "Gen_Finish_Data:PulseButton"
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
            SimCore = New Gen_Finish_Data_PulseButton_In_SubS_TDS("SubS_TDS.Gen_Finish_Data", Me)
            Dim [cType] As Type = Me.GetType.BaseType
            Dim prop As System.Reflection.PropertyInfo
            While [cType] IsNot Nothing
                prop = [cType].GetProperty("SimCore", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.IgnoreCase)
                If prop IsNot Nothing Then _
                prop.SetValue(Me, SimCore, Nothing)
                [cType] = [cType].BaseType
            End While
            Me.outp = SimCore.GetOutPorts("outp")
        End If
        Return SimCore
    End Function
End Class
Public Class Gen_Finish_Data_PulseButton_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore
    Sub New(ByVal N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("101ced2c-0988-47bf-bb90-3f9d7c07ff87")
        Dim POutp_outp As Object = New OutputPort_outp("outp", Me, D) : POutp_outp.SetStudioId("93967128-e6c9-42e0-a29c-968255b23c2a")
    End Sub
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim ToCore As SySimFWK.OSimDeviceCore = Nothing
        MyBase.UnBind()
        For Each ToCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.H1") : BindPort(ToCore, "outp", "HilfFinished_Data_Update", ErrList) : Next
    End Sub
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(ByVal N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Gen_Finish_Data)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
