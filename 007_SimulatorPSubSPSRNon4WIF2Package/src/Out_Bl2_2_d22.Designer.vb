Imports SySimFWK

Public Class Out_Bl2_2_d22_BoolIndicator_In_SubS_P_SR_Non_4W_IF_2
    Inherits OSimDeviceCore

    Public Overrides Sub Bind(ErrList As OErrorList)
        UnBind()

    End Sub

    Public Sub New(N As String, D As EULYNX_Profile.Controls.BoolIndicator.BoolIndicator)
        MyBase.New(D, N)
        Me.SetStudioId("384abc45-5884-46cb-997f-1dde6d99435f")
        Dim InPort As Object = New InputPort_inp("inp", Me, D)
        InPort.SetStudioId("51d35f19-7886-4682-b1c1-b072442b9e7c")
    End Sub

    Public Class InputPort_inp
        Inherits OInputPort(Of Boolean)

        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As Out_Bl2_2_d22)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

<ComponentModel.ToolboxItem(True)>
Partial Public Class Out_Bl2_2_d22
    Inherits EULYNX_Profile.Controls.BoolIndicator.BoolIndicator
    Implements OISimDevice
    Protected WithEvents SimCore As OSimDeviceCore
    <ComponentModel.Category("SySim")>
    <ComponentModel.Description("Control Tooltip")>
    Public Property SySimTooltip As String = "Out_Bl2_2_d22:BoolIndicator"

    Private LastScanTime As TimeSpan

    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        If SimCore Is Nothing Then
            SimCore = New Out_Bl2_2_d22_BoolIndicator_In_SubS_P_SR_Non_4W_IF_2("SubS_P_SR_Non_4W_IF_2.Out_Bl2_2_d22", Me)
            Dim MyType As Type = Me.GetType()
            Dim CurrentType As Type = MyType.BaseType
            While CurrentType IsNot Nothing
                Dim SimCoreProperty = CurrentType.GetProperty("SimCore", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase)
                If SimCoreProperty IsNot Nothing Then SimCoreProperty.SetValue(Me, SimCore, Nothing)
                CurrentType = CurrentType.BaseType
            End While
            inp = SimCore.GetInPorts("inp")
        End If
        Return SimCore
    End Function
End Class
