' Connects the S_SCI_T44_New pulse-button control to the simulation framework, and defines the
' core for the T45 button. On its first call, GetSimCore builds the device's core, pushes that
' same core into any SimCore property on a base type by reflection, then caches the core's "outp"
' port by name. The T45 core registers one PulsedOut output named "outp". In Bind, that core wires
' the output to the T45in_Reset_Severe_Error port of every core the master holds under the name
' SubS_IO_SR.IO_SCI_GEN_SP.
Imports System.ComponentModel
Imports SySimFWK
Imports SySimFWK.OSimDeviceCore
Imports EULYNX_Profile.Controls.PulseButton
Imports EULYNX_Profile.Data_Types



Namespace Simulator_IO.SubS_IO_SRPackage
<ToolboxItem(True)> _
Partial Public Class S_SCI_T44_New
    Implements OISimDevice

    Protected WithEvents SimCore As OSimDeviceCore
    <Category("SySim"), Description("Control Tooltip")>
    Public Property SySimTooltip As String = "S_SCI_T44_New:PulseButton"
    Private LastScanTime As TimeSpan
    Public Overridable Function GetSimCore() As OSimDeviceCore Implements OISimDevice.GetSimCore
        ' The core is created lazily: it is built once, and every later call returns that same
        ' instance.
        If SimCore Is Nothing Then
            SimCore = New S_SCI_T44_New_PulseButton_In_SubS_IO_SR("SubS_IO_SR.S_SCI_T44_New", Me)

            '""""" Search protected variable SimCore in base classes """""
            Dim CurrentType As Type = Me.GetType()
            Do
                Dim base As Type = CurrentType.BaseType

                If base Is Nothing Then Exit Do
                Dim Prop As Reflection.PropertyInfo = Nothing
                ' IgnoreCase together with both Public and NonPublic lets the search match a
                ' SimCore property whatever its casing or access level, so a base class sees the
                ' same core as this device.
                Prop = base.GetProperty("SimCore", Reflection.BindingFlags.IgnoreCase _
                                                   Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)

                If Prop IsNot Nothing Then

                    Prop.SetValue(Me, SimCore, Nothing)
                End If
                CurrentType = CurrentType.BaseType
            Loop
            '""""" Initialize ports with the correct assignment """""
            outp = SimCore.GetOutPorts("outp")

        End If
        Return SimCore
    End Function
End Class 'S_SCI_T44_New

Public Class S_SCI_T45_New_PulseButton_In_SubS_IO_SR
    Inherits OSimDeviceCore


    Public Overrides Sub Bind(ErrList As OErrorList)
        Dim n As OSimDeviceCore = Nothing
        MyBase.UnBind()

        For Each n In MyBase.GetSimMaster.GetAllSimCoreNamed("SubS_IO_SR.IO_SCI_GEN_SP")
            MyBase.BindPort(n, "outp", "T45in_Reset_Severe_Error", ErrList)
        Next

    End Sub
    Sub New(N As String, D As EULYNX_Profile.Controls.PulseButton.PulseButton)
        MyBase.New(D, N)
        MyBase.SetStudioId("4cbb296c-9cba-468a-9873-b3e4854370b9")
        Dim p_outp = New OutputPort_outp("outp", Me, D)
        With p_outp
            .SetStudioId("a1b3d401-83be-4893-a2aa-813948ac9e69")
        End With
    End Sub

    Public Class OutputPort_outp
        Inherits OOutputPort(Of PulsedOut)
        Public Sub New(N As String, Core As OSimDeviceCore, PortOwner As S_SCI_T45_New)
            MyBase.New(N, Core, PortOwner)
        End Sub
    End Class
End Class

End Namespace
