Namespace Simulator_TDS.SubS_TDSPackage
<System.ComponentModel.ToolboxItem(True)> _
Partial Public Class Gen_T10
    Inherits EULYNX_Profile.Controls.PulseButton.PulseButton
    Implements SySimFWK.OISimDevice
    Private _SySimTooltip As String = "Gen_T10:PulseButton"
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
            SimCore = New Gen_T10_PulseButton_In_SubS_TDS("SubS_TDS.Gen_T10", Me)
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
Public Class Gen_T10_PulseButton_In_SubS_TDS
    Inherits SySimFWK.OSimDeviceCore
    Sub New(ByVal N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        Me.SetStudioId("a89674aa-3e6f-4b4e-b069-4f69fd0b87a3")
        Dim POutp_outp As Object = New OutputPort_outp("outp", Me, D) : POutp_outp.SetStudioId("00d4c39e-ce17-4046-8bd1-f796ecc5e7d9")
    End Sub
    Public Overrides Sub Bind(ErrList As SySimFWK.OErrorList)
        Dim ToCore As SySimFWK.OSimDeviceCore = Nothing
        MyBase.UnBind()
        For Each ToCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.F1gen") : BindPort(ToCore, "outp", "T10in_SCP_Connection_Terminated", ErrList) : Next
        For Each ToCore In GetSimMaster.GetAllSimCoreNamed("SubS_TDS.S1Gen") : BindPort(ToCore, "outp", "T10in_SCP_Connection_Terminated", ErrList) : Next
    End Sub
    Public Class OutputPort_outp
        Inherits SySimFWK.OOutputPort(Of EULYNX_Profile.Data_Types.PulsedOut)
        Public Sub New(ByVal N As String, Core As SySimFWK.OSimDeviceCore, PortOwner As Gen_T10)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class
End Namespace
